' Plain stand-in for the trading server: it starts the HTTP servlets, the TCP line stream and the
' price ticker, and keeps everything in memory until the process ends.
Imports System.IO
Imports System.Threading

Module Program

    ''' <summary>
    ''' Arguments: --http-port N (8085), --tcp-port N (8086), --files DIR (the folder whose files
    ''' GetPatchesToDownload offers; default "Patches" beside this program), --version V (the
    ''' version /ParametersServlet announces), --patch-notice TEXT (login asks for DownloaderApp).
    ''' </summary>
    Public Sub Main(ByVal pstrArgs() As String)
        Dim lintHttpPort As Integer = 8085
        Dim lintTcpPort As Integer = 8086
        Dim lstrFiles As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Patches")
        For lintIndex As Integer = 0 To pstrArgs.Length - 2
            Select Case pstrArgs(lintIndex).ToLower
                Case "--http-port" : lintHttpPort = CInt(pstrArgs(lintIndex + 1))
                Case "--tcp-port" : lintTcpPort = CInt(pstrArgs(lintIndex + 1))
                Case "--files" : lstrFiles = pstrArgs(lintIndex + 1)
                Case "--version" : Accounts.Version = pstrArgs(lintIndex + 1)
                Case "--patch-notice" : Accounts.PatchNotice = pstrArgs(lintIndex + 1)
            End Select
        Next
        Patches.Folder = lstrFiles
        Servlets.Register()
        StreamServer.Start(lintTcpPort)
        HttpServer.Start(lintHttpPort)
        Market.StartTicker()
        Console.WriteLine("RenmeRio back end: HTTP 127.0.0.1:" & lintHttpPort & ", TCP 127.0.0.1:" & lintTcpPort & ", files " & lstrFiles)
        Thread.Sleep(Timeout.Infinite)
    End Sub

End Module
