' Runs a pyftpdlib FTP server in a child Python process for the tests, serving a fresh temp
' folder. The constructor takes a free port, starts the server, and then waits until a TCP connect
' succeeds. AddZip builds zips inside the served folder, so clients fetch them by name. Dispose
' kills the process and deletes the folder with everything in it.
Imports System.Net
Imports System.Net.Sockets

' Debian's python3-pyftpdlib serving a temporary folder on a free port of 127.0.0.1, user "user", password "pwd".
Public Class FtpTestServer
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "ftp_" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Port As Integer
    Private mobjProcess As Process

    Public Sub New()
        Directory.CreateDirectory(Folder)
        Dim lobjListener As New TcpListener(IPAddress.Loopback, 0)
        lobjListener.Start()
        Port = CType(lobjListener.LocalEndpoint, IPEndPoint).Port
        lobjListener.Stop()
        ' Standard error is redirected and read asynchronously, so the server's logging cannot
        ' fill the pipe and block it.
        mobjProcess = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p " & Port & " -d " & Folder & " -u user -P pwd") With {.UseShellExecute = False, .RedirectStandardError = True})
        mobjProcess.BeginErrorReadLine()
        ' Tries to connect up to 100 times, 100 ms apart; if the server never listens, the
        ' constructor still returns.
        For lintTry As Integer = 1 To 100
            Try
                Using lobjClient As New TcpClient("127.0.0.1", Port)
                    Exit For
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    Public ReadOnly Property Address() As String
        Get
            Return "127.0.0.1:" & Port
        End Get
    End Property

    ' Puts a zip holding one text file per name (content: the name) into the served folder.
    Public Sub AddZip(pstrZipName As String, ParamArray pstrFileNames() As String)
        ' The source folder stays inside the served folder; only the zip is moved out of it.
        Dim lstrSource As String = Path.Combine(Folder, "src_" & pstrZipName)
        Directory.CreateDirectory(lstrSource)
        For Each lstrName As String In pstrFileNames
            File.WriteAllText(Path.Combine(lstrSource, lstrName), lstrName)
        Next
        Using lobjZip As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m zipfile -c " & pstrZipName & " " & String.Join(" ", pstrFileNames)) With {.UseShellExecute = False, .WorkingDirectory = lstrSource})
            lobjZip.WaitForExit()
        End Using
        File.Move(Path.Combine(lstrSource, pstrZipName), Path.Combine(Folder, pstrZipName))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mobjProcess.Kill()
        mobjProcess.WaitForExit()
        mobjProcess.Dispose()
        Directory.Delete(Folder, True)
    End Sub

End Class
