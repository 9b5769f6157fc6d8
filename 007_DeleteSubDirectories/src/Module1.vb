Option Strict On
Option Explicit On 

Module Module1

    ''' <summary>
    ''' The folder check matches RENMERIO anywhere in the path, ignoring case.
    ''' </summary>
    Sub Main()
        'This Module is to delete all the sub directories contained in a folder.

        Try
            Dim directories() As String
            Dim CurrentDir As String
            Dim count As Integer
            'Getting all the subdirectories contained in the current directory
            CurrentDir = (System.IO.Directory.GetCurrentDirectory).ToString
            'Checking if the current directory is Fast Trade base directory
            If (CurrentDir.Trim.ToUpper.IndexOf("RENMERIO") > -1) Then
                ' Only top-level subfolders are listed and deleted recursively; files in the
                ' current folder stay. The first failed delete ends the loop, leaving later
                ' folders in place.
                directories = System.IO.Directory.GetDirectories(CurrentDir)
                'Looping through the directory array
                For count = 0 To directories.Length - 1
                    'Deleting a directory
                    System.IO.Directory.Delete(directories(count), True)
                Next
            End If
        Catch ex As Exception
            'Writting Error message to trace file
            System.Diagnostics.Debug.WriteLine("Error While Deleting Directories")
        End Try
    End Sub
End Module
