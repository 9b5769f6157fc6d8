' Stand-in for Chilkat's Zip (the component is not to be had): hands on to System.IO.Compression.
' Locked until UnlockComponent succeeds, which no program's code makes it do (Trial.vb).
Imports System.IO
Imports System.IO.Compression

Public Class Zip
    Implements IDisposable

    Private mstrLastErrorText As String = ""
    Private mstrZipFileName As String
    Private mobjEntries As New List(Of ZipEntry)

    ' Callers that leave it unset expect the files they download to replace the old ones.
    Public Property OverwriteExisting As Boolean = True

    Public ReadOnly Property LastErrorText() As String
        Get
            Return mstrLastErrorText
        End Get
    End Property

    ''' <summary>
    ''' Chilkat starts a trial for any unlock string and returns True. This stub returns True only
    ''' when Trial.Unlocked is set, so OpenZip and Unzip otherwise fail as locked.
    ''' </summary>
    Public Function UnlockComponent(ByVal pstrUnlockCode As String) As Boolean
        Return Trial.UnlockComponent("Zip", pstrUnlockCode, mstrLastErrorText)
    End Function

    Public Function OpenZip(ByVal pstrZipFileName As String) As Boolean
        If Trial.IsLocked("Zip", mstrLastErrorText) Then Return False
        Try
            mobjEntries = New List(Of ZipEntry)
            Using lobjArchive As ZipArchive = ZipFile.OpenRead(pstrZipFileName)
                For Each lobjEntry As ZipArchiveEntry In lobjArchive.Entries
                    mobjEntries.Add(New ZipEntry(lobjEntry.FullName))
                Next
            End Using
            mstrZipFileName = pstrZipFileName
            Return True
        Catch ex As Exception
            mstrLastErrorText = "OpenZip " & pstrZipFileName & ": " & ex.Message
            Return False
        End Try
    End Function

    Public ReadOnly Property NumEntries() As Integer
        Get
            Return mobjEntries.Count
        End Get
    End Property

    Public Function GetEntryByIndex(ByVal pintIndex As Integer) As ZipEntry
        If pintIndex < 0 OrElse pintIndex >= mobjEntries.Count Then Return Nothing
        Return mobjEntries(pintIndex)
    End Function

    ' Returns the number of files written, or -1 on failure.
    Public Function Unzip(ByVal pstrDirectory As String) As Integer
        If Trial.IsLocked("Zip", mstrLastErrorText) Then Return -1
        Try
            Dim lintFiles As Integer = 0
            Using lobjArchive As ZipArchive = ZipFile.OpenRead(mstrZipFileName)
                For Each lobjEntry As ZipArchiveEntry In lobjArchive.Entries
                    Dim lstrTarget As String = Path.Combine(pstrDirectory, lobjEntry.FullName)
                    If lobjEntry.Name = "" Then
                        Directory.CreateDirectory(lstrTarget)
                    ElseIf OverwriteExisting OrElse Not File.Exists(lstrTarget) Then
                        Directory.CreateDirectory(Path.GetDirectoryName(lstrTarget))
                        lobjEntry.ExtractToFile(lstrTarget, True)
                        lintFiles += 1
                    End If
                Next
            End Using
            Return lintFiles
        Catch ex As Exception
            mstrLastErrorText = "Unzip " & mstrZipFileName & ": " & ex.Message
            Return -1
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        mobjEntries.Clear()
    End Sub

End Class
