Imports System.Collections.Specialized
Imports System.IO

''' <summary>
''' Lists the files of a folder with their file versions.
''' </summary>
Public Class VersionList

    ''' <summary>
    ''' One entry per file directly in pstrFolder, in name order: the key is the file name (no
    ''' folder), the value its file version, e.g. "RenmeRio.exe" -> "3.55.0.0". A file without
    ''' version information has "" as its value, and a missing folder gives an empty list.
    ''' </summary>
    Public Shared Function GetFileVerionList(ByVal pstrFolder As String) As NameValueCollection
        Dim lobjVersions As New NameValueCollection
        Dim lstrVersion As String
        If pstrFolder Is Nothing OrElse Not Directory.Exists(pstrFolder) Then Return lobjVersions
        Dim lstrFiles() As String = Directory.GetFiles(pstrFolder)
        Array.Sort(lstrFiles)
        For Each lstrFile As String In lstrFiles
            lstrVersion = FileVersionInfo.GetVersionInfo(lstrFile).FileVersion
            If lstrVersion Is Nothing Then lstrVersion = ""
            lobjVersions.Add(Path.GetFileName(lstrFile), lstrVersion)
        Next
        Return lobjVersions
    End Function

End Class
