' Pulls application updates from a server: it reports the versions of the files in the application
' folder and gets back a list of packages to fetch over FTP or HTTP. It downloads them into an
' UpdateFiles folder, unpacks zip archives with the external PKZIP25 program and copies the
' results over the application folder. It then reports a success or failure status for each
' download back to the server. CheckForUpdates must run first: it empties the UpdateFiles folder,
' sends the version list and keeps the raw reply in mstrCheckUpdateResult for the parameterless
' UpdateFiles to re-parse. Every server call goes through one GetDataForStocks object set up in
' the constructor, and every reply is read with RecordHelper, whose row 0 holds a status code and
' a message.
Imports DownloaderApp.GetDataForStocks
Imports VersionLister
Imports System.Diagnostics
Imports System.Windows.Forms

Public Class DownloadUpdates

    ''' <summary>
    ''' Program and arguments for the unzip command line built in UnzipFile. The program is looked
    ''' for in the application folder, not on the system path.
    ''' </summary>
    Private Const PKUNZIP_FILE_NAME As String = "PKZIP25"
    Private Const PKUNIZP_UNZIP_PARAMETER1 As String = " -ext -over=all "
    Private Const PKUNIZP_UNZIP_PARAMETER2 As String = " -direct "

    ''' <summary>
    ''' These name/value pairs and the login key parameter name are handed to the GetDataForStocks
    ''' object, so every server request carries them.
    ''' </summary>
    Private Const PARAMETER_THICK_CLIENT As String = "Thick Client"
    Private Const PARAMETER_THICK_CLIENT_VALUE As String = "Y"
    Private Const PARAMETER_LOGIN_KEY As String = "LoginKey"

    ''' <summary>
    ''' These are compared against the upper-cased protocol column of each reply row to decide
    ''' whether a row becomes FtpDetails or HttpDetails.
    ''' </summary>
    Private Const DOWNLOAD_TYPE_HTTP As String = "HTTP"
    Private Const DOWNLOAD_TYPE_FTP As String = "FTP"
    ''' <summary>
    ''' Set by SetUploadPath: the folder holding the executing assembly, and its UpdateFiles
    ''' subfolder where downloads land before being moved.
    ''' </summary>
    Private mstrFullUploadPath As String = ""
    Private mstrFullApplicationPath As String = ""
    Private mstrExeName As String = Nothing
    Private mstrLoginId As String = Nothing
    Private mstrLoginKey As String = Nothing
    ''' <summary>
    ''' Sent unchanged as the DownloadType field in SendVersions; the constructor always overwrites
    ''' this default.
    ''' </summary>
    Private mstrDownloadType As String = "O"
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks = Nothing
    ''' <summary>
    ''' File name to version pairs for the application folder, filled in CheckForUpdates;
    ''' SendVersions reads keys as file names and values as versions.
    ''' </summary>
    Private mobjFileVersionColl As Collections.Specialized.NameValueCollection
    ''' <summary>
    ''' Raw reply of the last CheckForUpdates, kept for the parameterless UpdateFiles. It is cleared
    ''' when the reply's row 0 status is not "0".
    ''' </summary>
    Private mstrCheckUpdateResult As String

    ''' <summary>
    ''' Column indices of each file row in the reply parsed by GetDownloadFileDetails. For HTTP rows
    ''' the ServerIP column carries the base URL.
    ''' </summary>
    Public Enum DOWNLOAD_DETAILS
        DownloadId = 0
        Protocol = 1
        ServerIP = 2
        ServerPort = 3
        FtpPath = 4
        FileName = 5
        FtpUserName = 6
        FtpPassword = 7
        FileSize = 8
    End Enum

    ''' <summary>
    ''' Kinds of message passed through the DisplayMessage event; the shown code raises only
    ''' ErrorWhileCheckForUpdates, with a one-element string array as payload.
    ''' </summary>
    Public Enum MESSAGE_TYPE
        FileList
        DownloadCompletion
        ErrorWhileDownload
        ErrorWhileCheckForUpdates
    End Enum


    ''' <summary>
    ''' Connection data for an HTTP package; DownloadFiles uses the DownloadType property to cast
    ''' back to this class before calling DownloadHTTP.
    ''' </summary>
    Private Class HttpDetails
        Implements DownloaderApp.IDownloadDetails
        Private mstrHttpURL As String
        Private mstrProxyIP As String
        Private mstrProxyPort As String
        Private mstrProxyUser As String
        Private mstrProxyPassword As String

        Public Sub New()

        End Sub

        Public ReadOnly Property DownloadType() As DOWNLOAD_TYPE Implements IDownloadDetails.DownloadType
            Get
                Return DOWNLOAD_TYPE.HTTP
            End Get
        End Property

        Public Property HttpURL() As String
            Get
                Return mstrHttpURL
            End Get
            Set(ByVal Value As String)
                mstrHttpURL = Value
            End Set
        End Property

        Public Property ProxyIP() As String
            Get
                Return mstrProxyIP
            End Get
            Set(ByVal Value As String)
                mstrProxyIP = Value
            End Set
        End Property

        Public Property ProxyPort() As String
            Get
                Return mstrProxyPort
            End Get
            Set(ByVal Value As String)
                mstrProxyPort = Value
            End Set
        End Property

        Public Property ProxyUser() As String
            Get
                Return mstrProxyUser
            End Get
            Set(ByVal Value As String)
                mstrProxyUser = Value
            End Set
        End Property
        Public Property ProxyPassword() As String
            Get
                Return mstrProxyPassword
            End Get
            Set(ByVal Value As String)
                mstrProxyPassword = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Connection data for an FTP package, consumed by DownloadFTP. The port is kept as text and
    ''' converted with CInt when the connection is opened, so a non-numeric port fails there.
    ''' </summary>
    Private Class FtpDetails
        Implements DownloaderApp.IDownloadDetails

        Private mstrServerIP As String
        ''' <summary>
        ''' Port 21 stays only when ServerPort is never set; GetDownloadFileDetails always
        ''' overwrites it from the reply row.
        ''' </summary>
        Private mstrServerPort As String = "21"
        Private mstrUserName As String
        Private mstrPassword As String
        Private mstrPath As String


        Public ReadOnly Property DownloadType() As DOWNLOAD_TYPE Implements IDownloadDetails.DownloadType
            Get
                Return DOWNLOAD_TYPE.FTP
            End Get
        End Property

        Public Property ServerIP() As String
            Get
                Return mstrServerIP
            End Get
            Set(ByVal Value As String)
                mstrServerIP = Value
            End Set
        End Property
        Public Property ServerPort() As String
            Get
                Return mstrServerPort
            End Get
            Set(ByVal Value As String)
                mstrServerPort = Value
            End Set
        End Property
        Public Property Path() As String
            Get
                Return mstrPath
            End Get
            Set(ByVal Value As String)
                mstrPath = Value
            End Set
        End Property
        Public Property UserName() As String
            Get
                Return mstrUserName
            End Get
            Set(ByVal Value As String)
                mstrUserName = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return mstrPassword
            End Get
            Set(ByVal Value As String)
                mstrPassword = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Lets the hosting form show server errors without this class touching the UI; pstrMsg is an
    ''' Object so different message types can carry different payloads.
    ''' </summary>
    Public Event DisplayMessage(ByVal pintMessageType As MESSAGE_TYPE, ByVal pstrMsg As Object)


    ''' <summary>
    ''' Shared folder name used both for the folder created under Application.StartupPath and for
    ''' the upload path derived from the assembly location.
    ''' </summary>
    Private Shared UPDATE_FOLDER_NAME As String = "UpdateFiles"

    ''' <summary>
    ''' Stores the caller's identity and download type, makes sure the UpdateFiles folder exists,
    ''' and prepares the server client and paths. It must complete before any server call, because
    ''' SendVersions and SendUpdateStatus use mobjGetDataForStocks.
    ''' </summary>
    Public Sub New(ByVal pstrExeName As String, ByVal pstrLoginId As String, ByVal pstrLoginKey As String, ByVal pstrDownloadType As String)
        mstrExeName = pstrExeName
        mstrLoginId = pstrLoginId
        mstrLoginKey = pstrLoginKey
        mstrDownloadType = pstrDownloadType

        If Not System.IO.Directory.Exists(Application.StartupPath & "\" & UPDATE_FOLDER_NAME) Then
            System.IO.Directory.CreateDirectory(Application.StartupPath & "\" & UPDATE_FOLDER_NAME)
        End If

        ' Reads connection settings from ConnSettings at construction time; later changes to those
        ' settings are not picked up by the server client.
        PrepareDataForStocksObject()
        SetUploadPath()
        mobjFileVersionColl = New Collections.Specialized.NameValueCollection
    End Sub

    ''' <summary>
    ''' Derives both paths from the executing assembly's location. For example, "C:\App\Bin\App.exe"
    ''' gives "C:\App\Bin" and "C:\App\Bin\UpdateFiles".
    ''' </summary>
    Private Sub SetUploadPath()
        Dim lstrExecutingAssemblyPath As String
        lstrExecutingAssemblyPath = System.Reflection.Assembly.GetExecutingAssembly.Location
        mstrFullApplicationPath = GetPathOnly(lstrExecutingAssemblyPath)
        mstrFullUploadPath = mstrFullApplicationPath & "\" & UPDATE_FOLDER_NAME
    End Sub


    ''' <summary>
    ''' Configures the single server client used by SendVersions and SendUpdateStatus: login key,
    ''' fixed thick-client parameter, proxy and server taken from the saved settings.
    ''' </summary>
    Private Sub PrepareDataForStocksObject()
        Dim lobjSettings As New ConnSettings
        mobjGetDataForStocks = New DataForStocks.GetDataForStocks

        lobjSettings.ReadSettings()
        mobjGetDataForStocks.LoginKey = mstrLoginKey
        mobjGetDataForStocks.LoginKeyParameterName = PARAMETER_LOGIN_KEY
        mobjGetDataForStocks.ThickClientParameterName = PARAMETER_THICK_CLIENT
        mobjGetDataForStocks.ThickClientParameterValue = PARAMETER_THICK_CLIENT_VALUE
        mobjGetDataForStocks.ProxyPassword = lobjSettings.ProxyPassword
        mobjGetDataForStocks.ProxyPort = lobjSettings.ProxyPort
        mobjGetDataForStocks.ProxyServer = lobjSettings.ProxyServer
        mobjGetDataForStocks.ProxyUser = lobjSettings.ProxyUser
        mobjGetDataForStocks.Server = lobjSettings.Server
    End Sub

    ''' <summary>
    ''' GetProcessesByName returns a zero-based array, so UBound &gt; 0 means at least two matching
    ''' processes. With zero or one match the function falls through and returns the default False.
    ''' </summary>
    Private Function IsApplicationExeInstanceRunning() As Boolean
        Dim lobjProcesses As Process() = System.Diagnostics.Process.GetProcessesByName(gstrExeName)
        If UBound(lobjProcesses, 1) > 0 Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' Runs the post-download steps on everything in the upload folder: unzip each .zip into the
    ''' same folder, delete the archives, then list the folder again and copy what remains into the
    ''' application folder. Any exception returns False, while failures inside the helpers are only
    ''' reported through their own return values, which are ignored here.
    ''' </summary>
    Private Function MoveDownloadedFiles() As Boolean
        Dim lblnDone As Boolean = True
        Try

            If System.IO.Directory.Exists(mstrFullUploadPath) Then
                Dim lstrFiles() As String = System.IO.Directory.GetFiles(mstrFullUploadPath)
                If Not lstrFiles Is Nothing AndAlso lstrFiles.Length > 0 Then
                    UnzipFiles(System.IO.Directory.GetFiles(mstrFullUploadPath, "*.zip"), mstrFullUploadPath)
                    DeleteCompressedFiles(System.IO.Directory.GetFiles(mstrFullUploadPath, "*.zip"))
                    ' The listing is taken again because unzipping added files and deleting
                    ' archives removed some, so the first listing no longer matches the folder.
                    lstrFiles = Nothing
                    lstrFiles = System.IO.Directory.GetFiles(mstrFullUploadPath)
                    If Not lstrFiles Is Nothing AndAlso lstrFiles.Length > 0 Then
                        MoveDownloadedFiles(lstrFiles, mstrFullApplicationPath)
                    End If
                End If
            End If
        Catch ex As Exception
            lblnDone = False
        End Try
        Return lblnDone
    End Function


    ''' <summary>
    ''' Copies each file to the destination under its bare name, overwriting what is there, then
    ''' deletes the source. Zip files are not copied but are still deleted. A failure on one file
    ''' does not stop the loop; it only clears the result unless that file is named like the running
    ''' assembly.
    ''' </summary>
    Private Function MoveDownloadedFiles(ByVal pstrFullFileNames() As String, ByVal pstrDestinationPath As String) As Boolean
        Dim lblnDone As Boolean = True
        If Not pstrFullFileNames Is Nothing AndAlso pstrFullFileNames.Length > 0 Then
            Dim lstrFileName As String
            For lcounter As Integer = 0 To pstrFullFileNames.Length - 1
                lstrFileName = GetFileNameOnly(pstrFullFileNames(lcounter).Trim.ToString)
                Try
                    ' The source is marked Temporary before the copy, so that attribute is also on
                    ' the copied file.
                    IO.File.SetAttributes(pstrFullFileNames(lcounter), IO.FileAttributes.Temporary)
                    If Not IsFileCompressed(pstrFullFileNames(lcounter)) Then
                        If System.IO.File.Exists(pstrDestinationPath & "\" & lstrFileName) Then
                            ' Resets the attributes of an existing target, such as read-only, so
                            ' the overwriting copy can succeed.
                            IO.File.SetAttributes(pstrDestinationPath & "\" & lstrFileName, IO.FileAttributes.Normal)
                        End If
                        System.IO.File.Copy(pstrFullFileNames(lcounter), pstrDestinationPath & "\" & lstrFileName, True)
                    End If
                    System.IO.File.Delete(pstrFullFileNames(lcounter))
                Catch ex As Exception
                    'Can not delete exe_Name
                    If UCase(lstrFileName) = UCase(GetExeName) Then
                    Else
                        lblnDone = False
                    End If
                Finally
                    lstrFileName = ""
                End Try
            Next
        End If
        Return lblnDone
    End Function

    ''' <summary>
    ''' Returns the text after the last backslash of the assembly location, such as "App.exe" for
    ''' "C:\App\Bin\App.exe".
    ''' </summary>
    Private Function GetExeName() As String
        Dim lstrExecutingAssemblyPath As String
        Dim larrFile() As String
        lstrExecutingAssemblyPath = System.Reflection.Assembly.GetExecutingAssembly.Location
        larrFile = lstrExecutingAssemblyPath.Split("\")
        Return larrFile(larrFile.Length - 1).ToString
    End Function

    ''' <summary>
    ''' Matches on extension only, ignoring case and surrounding spaces, so " Pack.Zip " counts as
    ''' compressed; Nothing is treated as not compressed.
    ''' </summary>
    Private Function IsFileCompressed(ByVal pstrFileName As String) As Boolean
        If Not pstrFileName Is Nothing AndAlso _
                    pstrFileName.Trim.ToUpper.EndsWith(".ZIP") Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' When no destination is given, it extracts next to the archive. The command runs hidden, and
    ''' Shell with Wait=True blocks until the unzip program exits, so the following deletion of
    ''' archives sees finished output. Exceptions are swallowed here.
    ''' </summary>
    Private Function UnzipFile(ByVal pstrFullFileName As String, ByVal pstrDestinationPath As String) As Boolean
        Try
            If pstrDestinationPath Is Nothing OrElse pstrDestinationPath.Length <= 0 Then
                pstrDestinationPath = GetPathOnly(pstrFullFileName.Trim)
            End If
            Shell(mstrFullApplicationPath & "\" & PKUNZIP_FILE_NAME & PKUNIZP_UNZIP_PARAMETER1 & ControlChars.Quote & pstrFullFileName & ControlChars.Quote & PKUNIZP_UNZIP_PARAMETER2 & ControlChars.Quote & pstrDestinationPath & ControlChars.Quote, AppWinStyle.Hide, True)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Extracts every listed existing .zip into one destination folder; non-zip entries and missing
    ''' files are skipped.
    ''' </summary>
    Private Function UnzipFiles(ByVal pstrFullFileNames() As String, ByVal pstrDestinationPath As String) As Boolean
        Dim lblnDone As Boolean = True
        If Not pstrFullFileNames Is Nothing AndAlso pstrFullFileNames.Length > 0 Then
            For lcounter As Integer = 0 To pstrFullFileNames.Length - 1
                If IsFileCompressed(pstrFullFileNames(lcounter)) AndAlso _
                    System.IO.File.Exists(pstrFullFileNames(lcounter)) Then
                    Try
                        UnzipFile(pstrFullFileNames(lcounter), pstrDestinationPath)
                    Catch ex As Exception
                        lblnDone = False
                    End Try
                End If
            Next
        End If
        Return lblnDone
    End Function

    ''' <summary>
    ''' Deletes only listed names that end in .zip and still exist, resetting attributes first so
    ''' read-only archives can be removed; one failure does not stop the rest.
    ''' </summary>
    Private Function DeleteCompressedFiles(ByVal pstrFullFileNames() As String) As Boolean
        Dim lblnDone As Boolean = True
        If Not pstrFullFileNames Is Nothing AndAlso pstrFullFileNames.Length > 0 Then
            For lcounter As Integer = 0 To pstrFullFileNames.Length - 1
                If IsFileCompressed(pstrFullFileNames(lcounter)) AndAlso _
                    System.IO.File.Exists(pstrFullFileNames(lcounter)) Then
                    Try
                        System.IO.File.SetAttributes(pstrFullFileNames(lcounter), IO.FileAttributes.Normal)
                        System.IO.File.Delete(pstrFullFileNames(lcounter))
                    Catch ex As Exception
                        lblnDone = False
                    End Try
                End If
            Next
        End If
        Return lblnDone
    End Function

    ''' <summary>
    ''' Splits on both slash kinds and keeps the last piece: "C:\A\b.dll" gives "b.dll", and a path
    ''' ending in a separator gives "". Nothing or "" returns "".
    ''' </summary>
    Private Function GetFileNameOnly(ByVal pstrFileNameWithPath As String) As String
        Dim larrFile() As String
        Dim lstrFile As String = ""
        If Not pstrFileNameWithPath Is Nothing AndAlso pstrFileNameWithPath.Length > 0 Then
            larrFile = pstrFileNameWithPath.Trim.Split("\"c, "/"c)
            lstrFile = larrFile(larrFile.Length - 1).ToString
        End If
        Return lstrFile
    End Function
    ''' <summary>
    ''' The folder is normalised and a separator is appended before the prefix check, so
    ''' "C:\App\UpdateFiles2\x" is not accepted as inside "C:\App\UpdateFiles". Because GetFullPath
    ''' resolves "..", a name such as "..\x.dll" resolves outside the folder and is rejected.
    ''' </summary>
    Private Function IsPathInsideFolder(ByVal pstrFullPath As String, ByVal pstrFolder As String) As Boolean
        Dim lstrBase As String = System.IO.Path.GetFullPath(pstrFolder).TrimEnd("\"c, "/"c) & System.IO.Path.DirectorySeparatorChar
        Return System.IO.Path.GetFullPath(pstrFullPath).StartsWith(lstrBase, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Removes "\name" and "/name", where name is the last path piece: "C:\App\Bin\App.exe" gives
    ''' "C:\App\Bin". Nothing or "" returns "".
    ''' </summary>
    Private Function GetPathOnly(ByVal pstrFileNameWithPath As String) As String
        Dim larrFile() As String
        Dim lstrFile As String = ""
        If Not pstrFileNameWithPath Is Nothing AndAlso pstrFileNameWithPath.Length > 0 Then
            larrFile = pstrFileNameWithPath.Trim.Split("\"c, "/"c)
            lstrFile = pstrFileNameWithPath.Trim.Replace("\" & larrFile(larrFile.Length - 1).ToString, "").Replace("/" & larrFile(larrFile.Length - 1).ToString, "")
        End If
        Return lstrFile
    End Function

    ''' <summary>
    ''' Empties the folder of files, not subfolders, clearing attributes first so read-only files
    ''' can go. The first exception ends the loop silently, leaving the later files in place.
    ''' </summary>
    Private Sub CleanUpBeforeDownload(ByVal pstrCleanUpFolder As String)
        Try
            If System.IO.Directory.Exists(pstrCleanUpFolder) Then
                Dim lstrFiles() As String = System.IO.Directory.GetFiles(pstrCleanUpFolder)
                If Not lstrFiles Is Nothing AndAlso lstrFiles.Length > 0 Then
                    For lcounter As Integer = 0 To lstrFiles.Length - 1
                        System.IO.File.SetAttributes(lstrFiles(lcounter).ToString, IO.FileAttributes.Normal)
                        System.IO.File.Delete(lstrFiles(lcounter).ToString)
                    Next
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the field/value arrays for the GetPatchesToDownload request: login id, download type
    ''' and file count, then for file i (from 0) a name at index i*4+3 and a version at i*4+5. With
    ''' two files the arrays run to index 13, names sit at 3 and 7, versions at 5 and 9, and the
    ''' other slots past index 2 stay Nothing. On any exception it returns a "1|..." text so the
    ''' caller's status check treats it as an error.
    ''' </summary>
    Private Function SendVersions() As String
        Dim larrFields() As String
        Dim larrValues() As String
        Dim lintCounter As Integer
        Dim lstrReturn As String

        Try

            ReDim Preserve larrFields(mobjFileVersionColl.Count * 4 + 5)
            ReDim Preserve larrValues(mobjFileVersionColl.Count * 4 + 5)
            larrFields(0) = "USLOGINID"
            larrValues(0) = mstrLoginId
            larrFields(1) = "DownloadType"
            larrValues(1) = mstrDownloadType
            larrFields(2) = "NumberOfFiles"
            ' The Integer count is converted implicitly to text on assignment.
            larrValues(2) = mobjFileVersionColl.Count()
            lintCounter = 3
            For lintIndex As Integer = 0 To mobjFileVersionColl.Count - 1
                larrFields(lintIndex * 4 + lintCounter) = "FileName" & lintIndex + 1
                larrValues(lintIndex * 4 + lintCounter) = mobjFileVersionColl.GetKey(lintIndex).ToString
                larrFields(lintIndex * 4 + (lintCounter + 2)) = "FileVersion" & lintIndex + 1
                larrValues(lintIndex * 4 + (lintCounter + 2)) = mobjFileVersionColl(lintIndex).ToString
            Next
            ' The name-value collection indexed by position gives the key through GetKey and the
            ' value through the default indexer, so both are read by the same index.
            lstrReturn = mobjGetDataForStocks.GetDataFromServer("GetPatchesToDownload", larrFields, larrValues, False)
        Catch ex As Exception
            lstrReturn = "1|Error while Getting File List From Server"
        End Try
        Return lstrReturn

    End Function

    ''' <summary>
    ''' Chooses the transport from the details object's DownloadType. For Nothing or an unknown
    ''' type, neither branch runs and the function returns the default False, which callers treat as
    ''' a failed download.
    ''' </summary>
    Private Function DownloadFiles(ByVal pobjDownloadDetials As IDownloadDetails, ByVal pstrFileList() As String, ByRef pstrMessage As String) As Boolean
        If Not pobjDownloadDetials Is Nothing Then
            If pobjDownloadDetials.DownloadType = DOWNLOAD_TYPE.FTP Then
                Return DownloadFTP(CType(pobjDownloadDetials, FtpDetails), pstrFileList, pstrMessage)
            ElseIf pobjDownloadDetials.DownloadType = DOWNLOAD_TYPE.HTTP Then
                Return DownloadHTTP(CType(pobjDownloadDetials, HttpDetails), pstrFileList, pstrMessage)
            End If
        End If
    End Function

    ''' <summary>
    ''' Opens one FTP connection for the whole list and fetches each non-blank name into the upload
    ''' folder under the same trimmed name. A failure on one file marks the result failed but the
    ''' loop goes on. The message returned is the FTP client's message after the last attempted
    ''' file, or the exception text if the connection itself failed.
    ''' </summary>
    Private Function DownloadFTP(ByRef pobjFTPDetails As FtpDetails, ByRef pstrFileList() As String, ByRef pstrMessage As String) As Boolean
        Dim lblnDone As Boolean = True
        Dim lobjFTP As clsFTP
        Dim lstrMessage As String
        Try
            lobjFTP = New clsFTP(pobjFTPDetails.ServerIP, _
                                    pobjFTPDetails.Path, _
                                    pobjFTPDetails.UserName, _
                                    pobjFTPDetails.Password, _
                                    CInt(pobjFTPDetails.ServerPort))
            For lcounter As Integer = 0 To pstrFileList.Length - 1
                If Not pstrFileList(lcounter) Is Nothing AndAlso pstrFileList(lcounter).Trim.Length > 0 Then
                    Try
                        Dim lstrLocalFile As String = mstrFullUploadPath & "\" & pstrFileList(lcounter).Trim
                        ' Names that would place the local file outside the upload folder are not
                        ' fetched and count as a failure.
                        If IsPathInsideFolder(lstrLocalFile, mstrFullUploadPath) Then
                            lobjFTP.DownloadFile(pstrFileList(lcounter).Trim, lstrLocalFile, False)
                            lstrMessage = lobjFTP.MessageString
                        Else
                            lblnDone = False
                        End If
                    Catch ex As Exception
                        lstrMessage = lobjFTP.MessageString
                        lblnDone = False
                    End Try
                End If
            Next
            ' The connection is closed only on the normal path; an exception from the constructor
            ' or loop skips this and goes to the outer handler.
            lobjFTP.CloseConnection()
            lobjFTP = Nothing
        Catch ex As Exception
            lstrMessage = ex.Message
            lblnDone = False
        End Try

        pstrMessage = lstrMessage
        Return lblnDone

    End Function

    ''' <summary>
    ''' Downloads each non-blank name from HttpURL &amp; "/" &amp; trimmed name into the upload
    ''' folder. A blank URL returns False at once. pstrMessage is never assigned here, so callers
    ''' keep whatever message they passed in.
    ''' </summary>
    Private Function DownloadHTTP(ByRef pobjDownloadDetails As HttpDetails, ByRef pstrFileList() As String, ByRef pstrMessage As String) As Boolean
        Dim lblnDone As Boolean = True
        Dim lobjNetCred As System.Net.NetworkCredential
        Dim lwebDownload As System.Net.WebClient
        Dim lwebProxy As System.Net.WebProxy
        Try
            If pobjDownloadDetails.HttpURL Is Nothing OrElse pobjDownloadDetails.HttpURL.Trim = "" Then
                Return False
            End If
            lwebDownload = New System.Net.WebClient()
            ' Proxy credentials are applied only when the system default proxy has an address and
            ' a proxy user is set. The same credential object is given to the proxy and to the
            ' WebClient.
            lwebProxy = System.Net.WebProxy.GetDefaultProxy()
            If Not lwebProxy Is Nothing AndAlso Not lwebProxy.Address Is Nothing AndAlso _
                        Not pobjDownloadDetails.ProxyUser Is Nothing AndAlso pobjDownloadDetails.ProxyUser.Trim <> "" Then
                lobjNetCred = New System.Net.NetworkCredential(pobjDownloadDetails.ProxyUser, pobjDownloadDetails.ProxyPassword)
                lwebProxy.Credentials = lobjNetCred
                lwebDownload.Credentials = lobjNetCred
            End If
            For lcounter As Integer = 0 To pstrFileList.Length - 1
                If Not pstrFileList(lcounter) Is Nothing AndAlso pstrFileList(lcounter).Trim.Length > 0 Then
                    Try
                        ' The local name is built from the untrimmed list entry, while the request
                        ' URL uses the trimmed one.
                        Dim lstrLocalFile As String = mstrFullUploadPath & "\" & pstrFileList(lcounter)
                        If IsPathInsideFolder(lstrLocalFile, mstrFullUploadPath) Then
                            lwebDownload.DownloadFile(pobjDownloadDetails.HttpURL & "/" & pstrFileList(lcounter).Trim, lstrLocalFile)
                        Else
                            lblnDone = False
                        End If
                    Catch ex As Exception
                        lblnDone = False
                    End Try
                End If
            Next

        Catch ex As Exception
            lblnDone = False
        End Try
        Return lblnDone
    End Function


    ''' <summary>
    ''' Works on the reply kept by CheckForUpdates; when none is kept it returns Nothing without
    ''' doing anything. A non-"0" status in row 0 raises ErrorWhileCheckForUpdates and exits with
    ''' Nothing. Otherwise it handles each package in turn: download, move into the application
    ''' folder, then report "S" or "F" to the server. It returns the parsed list with status and
    ''' comment set on each entry.
    ''' </summary>
    Public Function UpdateFiles() As Collections.ArrayList
        Dim larrDownloadFileDetail As Collections.ArrayList
        Dim lobjRecordHelper As RecordHelper
        Dim lstrUpdateFileResult As String
        Dim lobjDownloadFileDetail As DownloadFileDetails

        If Not mstrCheckUpdateResult Is Nothing Then
            lobjRecordHelper = New RecordHelper(mstrCheckUpdateResult)
            If Not lobjRecordHelper Is Nothing Then
                If lobjRecordHelper.getField(0, 0) <> "0" Then
                    'Server Error
                    RaiseEvent DisplayMessage(MESSAGE_TYPE.ErrorWhileCheckForUpdates, New String() {lobjRecordHelper.getField(0, 1).ToString})
                    Exit Function
                End If
                larrDownloadFileDetail = GetDownloadFileDetails(mstrCheckUpdateResult)

                If Not larrDownloadFileDetail Is Nothing AndAlso larrDownloadFileDetail.Count > 0 Then
                    Dim lstrDownloadStatus As String
                    For Each lobjDownloadFileDetail In larrDownloadFileDetail
                        If DownloadFiles(lobjDownloadFileDetail.DownloadDetials, lobjDownloadFileDetail.FileNames, lstrUpdateFileResult) Then
                            'Set Status to Done
                            If MoveDownloadedFiles() Then
                                lstrDownloadStatus = "S"
                                lobjDownloadFileDetail.FileDownloadStatus = FILE_DOWNLOAD_STATUS.SUCCESSFULLY_DOWNLOADED
                            Else
                                lstrDownloadStatus = "F"
                                lobjDownloadFileDetail.FileDownloadStatus = FILE_DOWNLOAD_STATUS.FAILED_DOWNLOAD
                                ' This comment is replaced a few lines below by the server reply
                                ' joined with the download message, so only that final text
                                ' remains.
                                lobjDownloadFileDetail.FileDownloadStatusComment = lstrUpdateFileResult
                            End If
                        Else
                            lstrDownloadStatus = "F"
                            'Set status to error
                            lobjDownloadFileDetail.FileDownloadStatus = FILE_DOWNLOAD_STATUS.FAILED_DOWNLOAD
                        End If
                        Dim lstrStatus As String = SendUpdateStatus(lobjDownloadFileDetail.DownloadId, lstrDownloadStatus)
                        ' The comment reads as "<server reply> : <download message>"; the message
                        ' is then cleared so the next package does not inherit it.
                        lobjDownloadFileDetail.FileDownloadStatusComment = lstrStatus & " : " & lstrUpdateFileResult
                        lstrUpdateFileResult = Nothing
                    Next
                End If
            End If
            TestingCheckFileNames()
            Return larrDownloadFileDetail
        End If
    End Function

    ''' <summary>
    ''' Same per-package loop as the parameterless overload, but over a list the caller supplies,
    ''' such as the one returned by CheckForUpdates. Each item must be a DownloadFileDetails,
    ''' otherwise the For Each cast throws and Nothing is returned. An empty or Nothing list is
    ''' returned unchanged.
    ''' </summary>
    Public Function UpdateFiles(ByVal pobjCollection As Collections.ArrayList) As Collections.ArrayList
        Dim lobjDownloadFileDetail As DownloadFileDetails
        Dim lstrDownloadStatus As String
        Dim lstrUpdateFileResult As String
        Try
            If Not pobjCollection Is Nothing AndAlso pobjCollection.Count > 0 Then
                For Each lobjDownloadFileDetail In pobjCollection
                    If DownloadFiles(lobjDownloadFileDetail.DownloadDetials, lobjDownloadFileDetail.FileNames, lstrUpdateFileResult) Then
                        'Set Status to Done
                        If MoveDownloadedFiles() Then
                            lstrDownloadStatus = "S"
                            lobjDownloadFileDetail.FileDownloadStatus = FILE_DOWNLOAD_STATUS.SUCCESSFULLY_DOWNLOADED
                        Else
                            lstrDownloadStatus = "F"
                            lobjDownloadFileDetail.FileDownloadStatus = FILE_DOWNLOAD_STATUS.FAILED_DOWNLOAD
                        End If
                    Else
                        lstrDownloadStatus = "F"
                        'Set status to error
                        lobjDownloadFileDetail.FileDownloadStatus = FILE_DOWNLOAD_STATUS.FAILED_DOWNLOAD
                    End If
                    Dim lstrStatus As String = SendUpdateStatus(lobjDownloadFileDetail.DownloadId, lstrDownloadStatus)
                    lobjDownloadFileDetail.FileDownloadStatusComment = lstrStatus & " : " & lstrUpdateFileResult
                    lstrUpdateFileResult = Nothing
                Next
            End If
            Return pobjCollection
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Row 0 of the reply is the header: field 0 status, field 1 message, field 3 the number of
    ''' file rows. File rows start at row 1, so a count of 2 reads rows 1 and 2. Each row becomes a
    ''' DownloadFileDetails holding transport details, its comma-separated file names, the download
    ''' id and the size text. Any parse failure, such as a non-numeric count or id, returns Nothing
    ''' for the whole list.
    ''' </summary>
    Public Function GetDownloadFileDetails(ByVal pstrResult As String) As Collections.ArrayList
        Const lintOFFSET As Integer = 1

        Dim lintCountStart As Integer
        Dim lintCountEnd As Integer
        Dim larrDownloadFileDetail As New Collections.ArrayList
        Dim lobjRecordHelper As RecordHelper
        Dim lobjDownloadDetails As IDownloadDetails
        Dim larrFile() As String
        Dim lintCounter As Integer
        Dim llngDownloadId As Long
        Dim lobjDownloadFileDetail As DownloadFileDetails
        Dim lstrFileSize As String
        Dim lstrDownloadType As String

        Try
            lobjRecordHelper = New RecordHelper(pstrResult)
            ' The field 2 value is converted, so non-numeric text there also fails the parse, but
            ' the loop range uses only field 3.
            lintCountStart = CInt(lobjRecordHelper.getField(0, 2))
            lintCountEnd = CInt(lobjRecordHelper.getField(0, 3))

            For lcounter As Integer = lintOFFSET To lintCountEnd + lintOFFSET - 1
                llngDownloadId = CLng(lobjRecordHelper.getField(lcounter, DOWNLOAD_DETAILS.DownloadId))
                lstrDownloadType = lobjRecordHelper.getField(lcounter, DOWNLOAD_DETAILS.Protocol)
                lstrFileSize = lobjRecordHelper.getField(lcounter, DOWNLOAD_DETAILS.FileSize)

                If Not lstrDownloadType Is Nothing Then
                    ' The protocol column is upper-cased before comparison, so "ftp" and "FTP"
                    ' both select the FTP branch.
                    If UCase(lstrDownloadType) = DOWNLOAD_TYPE_FTP Then
                        'FTP
                        lobjDownloadDetails = New FtpDetails
                        With CType(lobjDownloadDetails, FtpDetails)
                            .ServerIP = lobjRecordHelper.getField(lcounter, DOWNLOAD_DETAILS.ServerIP)
                            .ServerPort = lobjRecordHelper.getField(lcounter, DOWNLOAD_DETAILS.ServerPort)
                            .Path = lobjRecordHelper.getField(lcounter, DOWNLOAD_DETAILS.FtpPath)
                            .UserName = lobjRecordHelper.getField(lcounter, DOWNLOAD_DETAILS.FtpUserName)
                            .Password = lobjRecordHelper.getField(lcounter, DOWNLOAD_DETAILS.FtpPassword)
                        End With
                    ElseIf UCase(lstrDownloadType) = DOWNLOAD_TYPE_HTTP Then
                        'HTTP
                        Dim lobjConnectionSetting As ConnSettings
                        ' HTTP rows take their proxy data from the locally saved settings, not
                        ' from the reply; only the URL comes from the server.
                        lobjConnectionSetting = New ConnSettings
                        lobjDownloadDetails = New HttpDetails
                        lobjConnectionSetting.ReadSettings()
                        With CType(lobjDownloadDetails, HttpDetails)
                            .HttpURL = lobjRecordHelper.getField(lcounter, DOWNLOAD_DETAILS.ServerIP)
                            .ProxyIP = lobjConnectionSetting.ProxyServer
                            .ProxyPort = CStr(lobjConnectionSetting.ProxyPort)
                            .ProxyUser = lobjConnectionSetting.ProxyUser
                            .ProxyPassword = lobjConnectionSetting.ProxyPassword
                        End With
                        lobjConnectionSetting = Nothing
                    End If
                End If
                ' "a.zip,b.dll" becomes two names; entries are not trimmed here, and the download
                ' routines skip blank ones and trim the rest when building the remote name.
                larrFile = lobjRecordHelper.getField(lcounter, DOWNLOAD_DETAILS.FileName).Split(",")

                lobjDownloadFileDetail = New DownloadFileDetails(lobjDownloadDetails, larrFile, llngDownloadId)
                lobjDownloadFileDetail.FileSize = lstrFileSize
                larrDownloadFileDetail.Add(lobjDownloadFileDetail)
            Next
            Return larrDownloadFileDetail
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Must be called before the parameterless UpdateFiles. It recomputes the paths, empties the
    ''' upload folder so old downloads are not moved again, sends the current file versions and
    ''' keeps the reply for later. A reply whose first "|"-separated field is not "0" is shown in a
    ''' message box and Nothing is returned.
    ''' </summary>
    Public Function CheckForUpdates() As Collections.ArrayList
        'Clear the update dir
        SetUploadPath()

        'Remove all files from Updatefiles directory
        CleanUpBeforeDownload(mstrFullUploadPath)

        ' The version list is taken from the application folder, the same folder that
        ' MoveDownloadedFiles later overwrites.
        mobjFileVersionColl = VersionLister.VersionList.GetFileVerionList(mstrFullApplicationPath)

        Dim lstrResult As String = SendVersions()
        Dim larrResult() As String = lstrResult.Split(CChar("|"))
        If larrResult(0) <> "0" Then
            ' Reading larrResult(1) assumes an error reply contains at least one "|";
            ' SendVersions' own error text "1|..." meets this.
            MessageBox.Show(larrResult(1).ToString, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End If
        'Download all the files as per Download Type
        Dim lobjRecordHelper As New RecordHelper(lstrResult)

        ' The reply is stored before the RecordHelper status check, and that check clears it again
        ' when row 0 reports an error.
        mstrCheckUpdateResult = lstrResult
        If Not lobjRecordHelper Is Nothing Then
            If lobjRecordHelper.getField(0, 0) <> "0" Then
                'Server Error
                RaiseEvent DisplayMessage(MESSAGE_TYPE.ErrorWhileCheckForUpdates, New String() {lobjRecordHelper.getField(0, 1).ToString})
                mstrCheckUpdateResult = Nothing
            Else
                Return GetDownloadFileDetails(mstrCheckUpdateResult)
            End If
        End If
    End Function

    ''' <summary>
    ''' Reports one package's outcome ("S" or "F") to UpdatePatchUploadStatus. It returns field 1 of
    ''' the reply's row 0, or the exception text if the call or parsing fails, so the caller always
    ''' has some text for the status comment.
    ''' </summary>
    Private Function SendUpdateStatus(ByVal plngDownloadId As Long, ByVal pstrStatus As String) As String
        Dim lobjRecordHelper As RecordHelper
        ' Arrays of five elements are declared; only the first three are filled and the rest stay
        ' Nothing.
        Dim larrFields(4) As String
        Dim larrValues(4) As String
        Dim lstrResult As String
        Try

            larrFields(0) = "USLOGINID"
            larrValues(0) = mstrLoginId
            larrFields(1) = "DownloadId"
            larrValues(1) = CStr(plngDownloadId)
            larrFields(2) = "Status"
            larrValues(2) = pstrStatus
            lstrResult = mobjGetDataForStocks.GetDataFromServer("UpdatePatchUploadStatus", larrFields, larrValues, False)
            lobjRecordHelper = New RecordHelper(lstrResult)
            If Not lobjRecordHelper Is Nothing Then
                lstrResult = lobjRecordHelper.getField(0, 1)
            End If
        Catch ex As Exception
            lstrResult = ex.Message
        End Try
        Return lstrResult
    End Function

    Private Sub TestingCheckFileNames()
        If Not mobjFileVersionColl Is Nothing AndAlso mobjFileVersionColl.Count > 0 Then
            For lintIndex As Integer = 0 To mobjFileVersionColl.Count - 1

            Next
        End If
    End Sub
End Class
