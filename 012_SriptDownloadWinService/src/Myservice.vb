Public Class Myservice
    Inherits System.ServiceProcess.ServiceBase

#Region " Component Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        'Any action fot the custom events or properties can be written here

    End Sub

    'UserService overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' The main entry point for the process
    <MTAThread()>
    Shared Sub Main()
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        'More than one NT Service may run within the same process. These processes are created by the Service Control Manager. The ServiceBase.Run method connects the main thread of the process to the Service Control Manager. This thread should be used to start all services running in the process.
        Dim Service As New Myservice()
        System.ServiceProcess.ServiceBase.Run(Service)
    End Sub

    ' Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ' OPTIONAL CODE for the Component Designer
    ' This method is required by the Component Designer
    ' It can be modified using the Component Designer
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Me.ServiceName = "FtpDownLoader"
        Me.EventLog.Source = "FtpDownLoader"
        Me.EventLog.Log = "Application"

        '
        ' FtpServceScriptsDown
        '
        Me.CanHandlePowerEvent = True
        Me.CanPauseAndContinue = True
        Me.CanShutdown = True
        Me.CanStop = True
        If Not System.Diagnostics.EventLog.SourceExists("FtpDownLoader") Then
            System.Diagnostics.EventLog.CreateEventSource("FtpDownLoader", "Application")
        End If
    End Sub

#End Region

    Protected Overrides Sub OnStart(ByVal args() As String)
        ' Add code here to start your service. This method should set things
        ' in motion so your service can do its work.
        Try
            Dim objDownload As New clsDownload
            objDownload.InitializeDownload()
        Catch ex As Exception
            Me.EventLog.WriteEntry(ex.ToString(), System.Diagnostics.EventLogEntryType.Error)
            Throw
        End Try

    End Sub

    Protected Overrides Sub OnStop()
        ' Add code here to perform any tear-down necessary to stop your service.

    End Sub
End Class
