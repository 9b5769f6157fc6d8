''' <summary>
''' Runs DeleteSubDirectories.exe under mono with a fresh temporary folder as its working directory,
''' then checks only what is left in that folder: one whose name starts RenmeRio_ ends up with no
''' subfolders and keeps its file, while one named otherwise keeps its subfolder.
''' </summary>
Public Class DeleteSubDirectoriesTests

    ''' <summary>
    ''' Blocks until the program exits and returns its exit code, which both tests ignore; they
    ''' judge only by the folder's contents afterwards.
    ''' </summary>
    Private Function RunIn(pstrFolder As String) As Integer
        Dim lobjInfo As New ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DeleteSubDirectories.exe"))
        lobjInfo.WorkingDirectory = pstrFolder
        lobjInfo.UseShellExecute = False
        Using lobjProcess As Process = Process.Start(lobjInfo)
            lobjProcess.WaitForExit()
            Return lobjProcess.ExitCode
        End Using
    End Function

    <Fact>
    Public Sub RemovesSubFoldersAndKeepsFilesInARenmeRioFolder()
        Dim lstrRoot As String = Path.Combine(Path.GetTempPath(), "RenmeRio_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(lstrRoot, "a", "b"))
        Directory.CreateDirectory(Path.Combine(lstrRoot, "c"))
        File.WriteAllText(Path.Combine(lstrRoot, "keep.txt"), "x")
        RunIn(lstrRoot)
        Assert.Empty(Directory.GetDirectories(lstrRoot))
        Assert.True(File.Exists(Path.Combine(lstrRoot, "keep.txt")))
    End Sub

    <Fact>
    Public Sub LeavesOtherFoldersAlone()
        Dim lstrRoot As String = Path.Combine(Path.GetTempPath(), "Other_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(lstrRoot, "a"))
        RunIn(lstrRoot)
        Assert.Single(Directory.GetDirectories(lstrRoot))
    End Sub

End Class
