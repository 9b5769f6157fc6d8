' Starts the upgrade program. It deletes the previous debug log beside the executable, then sends
' Debug and Console output to a new log with that name. It reads the FTP server, user name and
' password from the first command-line argument into module-level fields, then runs the main form.
' DeleteDebugFile must run before StartDebuging because both use the same file path.
Imports System.IO


Module startUp

    ''' <summary>
    ''' These are filled only from args, so they stay Nothing when no argument is given or too few
    ''' pipe-separated parts are supplied.
    ''' </summary>
    Public gstrFtpServer As String
    Public gstrFtpUserName As String
    Public gstrFtpPassword As String

    Const DEBUG_VERSION_FILE_NAME As String = "VERSIONLOG.txt"

    <STAThread()>
    Public Sub Main(ByVal args() As String)

        Dim arrFtp() As String


        DeleteDebugFile()  ' delete the debug file if it exists
        StartDebuging() ' start writing the debug log


        If args Is Nothing = False Then
            Debug.WriteLine("args = " + args.Length.ToString())
            If args.Length >= 1 Then

                ' The argument is split as "server|user|password"; for example, "host|bob" gives
                ' server "host", user "bob", and leaves the password Nothing.
                arrFtp = args(0).Split(CChar("|"))
                gstrFtpServer = arrFtp(0)
                Debug.WriteLine("gstrFtpServer = " + gstrFtpServer)

                If arrFtp.Length >= 2 Then
                    gstrFtpUserName = arrFtp(1)
                End If
                If arrFtp.Length >= 3 Then
                    gstrFtpPassword = arrFtp(2)
                End If
                Debug.WriteLine("gstrFtpUserName = " + gstrFtpUserName)
                If String.IsNullOrEmpty(gstrFtpPassword) Then
                    ' An empty password logs as blank, and a set one is masked.
                    Debug.WriteLine("gstrFtpPassword = ")
                Else
                    Debug.WriteLine("gstrFtpPassword = ********")
                End If

            End If

        End If
        'main form 
        Application.Run(New frmUpgardeVersion)
    End Sub


    Public Sub DeleteDebugFile()

        Try
            ' Delete file if exists
            If File.Exists(Application.StartupPath & "\" & DEBUG_VERSION_FILE_NAME) Then
                ' Clearing attributes such as read-only lets Delete succeed; any exception here is
                ' ignored.
                File.SetAttributes(Application.StartupPath & "\" & DEBUG_VERSION_FILE_NAME, FileAttributes.Normal)

                File.Delete(Application.StartupPath & "\" & DEBUG_VERSION_FILE_NAME)

            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub StartDebuging()
        Dim ConfigurationAppSettings As New System.Configuration.AppSettingsReader()
        Dim l As TextWriterTraceListener

        Try
            l = New TextWriterTraceListener(Application.StartupPath & "\" & DEBUG_VERSION_FILE_NAME)
            l.Name = DEBUG_VERSION_FILE_NAME

            Debug.Listeners.Add(l)
            Debug.AutoFlush = True

            ' Console output is written to the same log file.
            Console.SetOut(l.Writer)

        Catch ex As Exception

        End Try

        ConfigurationAppSettings = Nothing
    End Sub


End Module
