' Plain stand-in for the trading server: program updates for 010 DownloaderApp. It offers the files
' of a folder (Program's --files) and serves them itself over HTTP under /Patches/.
Imports System.IO
Imports Constants

Public Module Patches
    Public Const FILES_PATH As String = "Patches/"
    Public Folder As String
    ''' <summary>Download id to the status the client reported ("S" done, "F" failed), per login id.</summary>
    Public Statuses As New Dictionary(Of String, String)
    Private mlngDownloadId As Long

    ''' <summary>
    ''' Fields USLOGINID, DownloadType, NumberOfFiles and FileNamei/FileVersioni (i from 1) for the
    ''' files the client has. Every file of the folder whose version differs (or which the client
    ''' lacks) is offered in one HTTP download: "0|message|1|1~id|HTTP|url|port|path|file,file|||size"
    ''' (DownloadUpdates.DOWNLOAD_DETAILS order); "0|message|0|0" when nothing is newer.
    ''' </summary>
    Public Function PatchesToDownload(ByVal pobjRequest As ServletRequest) As String
        Dim lobjHave As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For lintIndex As Integer = 1 To CInt(Servlets.ToLong(pobjRequest("NumberOfFiles")))
            lobjHave(pobjRequest("FileName" & lintIndex)) = pobjRequest("FileVersion" & lintIndex)
        Next
        Dim lobjFiles As New List(Of FileInfo)
        If Directory.Exists(Folder) Then
            For Each lobjFile As FileInfo In New DirectoryInfo(Folder).GetFiles.OrderBy(Function(f) f.Name)
                Dim lstrVersion As String = If(FileVersionInfo.GetVersionInfo(lobjFile.FullName).FileVersion, "")
                If Not lobjHave.ContainsKey(lobjFile.Name) OrElse lobjHave(lobjFile.Name) <> lstrVersion Then lobjFiles.Add(lobjFile)
            Next
        End If
        If lobjFiles.Count = 0 Then Return General.SUCCESS_FLAG & "|No updates|0|0"
        SyncLock Store.Lock
            mlngDownloadId += 1
            Statuses(pobjRequest(UserBean.f_LoginId) & "|" & mlngDownloadId) = ""
        End SyncLock
        Return General.SUCCESS_FLAG & "|" & lobjFiles.Count & " file(s) to download|1|1~" & String.Join("|", mlngDownloadId, "HTTP", pobjRequest.BaseUrl & "/" & FILES_PATH.TrimEnd("/"c), "", "", _
            String.Join(",", lobjFiles.Select(Function(f) f.Name)), "", "", lobjFiles.Sum(Function(f) f.Length))
    End Function

    ''' <summary>
    ''' Fields USLOGINID, DownloadId and Status; the reply's field 1 is shown.
    ''' </summary>
    Public Function UpdateStatus(ByVal pobjRequest As ServletRequest) As String
        Dim lstrKey As String = pobjRequest(UserBean.f_LoginId) & "|" & pobjRequest("DownloadId")
        SyncLock Store.Lock
            If Not Statuses.ContainsKey(lstrKey) Then Return Servlets.Failure("Download " & pobjRequest("DownloadId") & " is not known")
            Statuses(lstrKey) = pobjRequest("Status")
        End SyncLock
        Return Servlets.Success("Status " & pobjRequest("Status") & " saved")
    End Function

    ''' <summary>
    ''' GET /Patches/name answers the file's bytes; a name outside the folder is refused.
    ''' </summary>
    Public Function SendFile(ByVal pobjRequest As ServletRequest) As String
        Dim lstrName As String = pobjRequest.Name.Substring(FILES_PATH.Length)
        Dim lstrPath As String = Path.GetFullPath(Path.Combine(Folder, lstrName))
        If Not lstrPath.StartsWith(Path.GetFullPath(Folder).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar) OrElse Not File.Exists(lstrPath) Then
            Return Servlets.Failure("File " & lstrName & " is not offered")
        End If
        pobjRequest.FileToSend = lstrPath
        Return ""
    End Function

End Module
