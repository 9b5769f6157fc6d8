' Provides the module-level helpers for the MDI application. These start it on a dedicated STA
' thread, open market-watch child windows, launch and shut down the external chart process, and
' switch file-based trace and debug output from configuration settings. MainProcess attaches an
' unhandled-exception handler that writes through any debug listener StartDebuging installed. It
' then refuses a second running instance, prunes the debug and trace files in the startup folder,
' and runs the main form. The chart helpers share a stored process id and a listener object, and
' CloseChartExe tears both down.
Option Strict Off
Option Explicit On
Imports System.Threading
Imports System.Configuration
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports DataForStocks

Partial Module modMDI


    ''' <summary>
    ''' Returns True when a window for the id is activated or a new one is shown in a free slot of
    ''' gfrmMarketWatch, and False when every slot is occupied. An unknown id, or an exception shown
    ''' in the message box, ends the function without a Return, so it yields the default False.
    ''' </summary>
    Public Function OpenMarketWatch(ByVal pintMarketWatchID As Integer) As Boolean

        Dim objFrmMultiLegMarketWatch As frmMultiLegMW
        Dim lstrMarketWatchName As String
        Dim lintCnt As Integer
        Dim gobjMarketWatch As LDB.LocalMarketWatch.MarketWatch

        Dim objAppReader As New AppSettingsReader

        Try

            ' The first pass looks for a live window already bound to this watch so the same watch
            ' is not opened twice. Slots whose form was disposed are reset to Nothing here so the
            ' second pass can reuse them.
            For lintCnt = 0 To gfrmMarketWatch.Length - 1

                If Not gfrmMarketWatch(lintCnt) Is Nothing Then

                    If Not gfrmMarketWatch(lintCnt).IsDisposed Then

                        If gfrmMarketWatch(lintCnt).MarketWatchId = gobjMarketWatchColl.MarketWatch(pintMarketWatchID).Id Then
                            gfrmMarketWatch(lintCnt).Activate()
                            Return True
                        End If
                    Else
                        gfrmMarketWatch(lintCnt) = Nothing
                    End If
                End If
            Next

            ' Resolves the display name by scanning the collection for a matching Id. The loop
            ' variable is a local despite its prefix.
            For Each gobjMarketWatch In gobjMarketWatchColl
                If pintMarketWatchID = gobjMarketWatch.Id Then
                    lstrMarketWatchName = gobjMarketWatch.Name
                    Exit For
                End If
            Next

            ' An unassigned String compares equal to "" in VB, so this catches both an id absent
            ' from the collection and a watch whose name is empty; in either case the stored
            ' default id is cleared.
            If lstrMarketWatchName = "" Then
                gobjUtilityLoginDetails.DefaultMWID = ""
                Exit Function
            End If

            ' Takes the first empty slot; for example, with slots [form, Nothing, Nothing] the
            ' window goes into slot 1. MdiParent is set before Show so the form opens inside the
            ' main window.
            For lintCnt = 0 To gfrmMarketWatch.Length - 1
                If gfrmMarketWatch(lintCnt) Is Nothing Then
                    gfrmMarketWatch(lintCnt) = New frmMultiLegMW
                    gfrmMarketWatch(lintCnt).MdiParent = gfrmMDIMain
                    objFrmMultiLegMarketWatch = gfrmMarketWatch(lintCnt)
                    objFrmMultiLegMarketWatch.MarketWatchId = pintMarketWatchID
                    objFrmMultiLegMarketWatch.Text = lstrMarketWatchName

                    objFrmMultiLegMarketWatch.Show()
                    Return True
                End If
            Next

            ' Reached only when every slot holds a live form, so the array length caps how many
            ' watch windows can be open.
            Return False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Adds a text listener on the trace file in the startup folder only when the Boolean setting
    ''' keyed by TRACE_NAME is true. AutoFlush writes each Trace call to disk at once. A missing or
    ''' non-Boolean setting throws inside the Try and leaves tracing off.
    ''' </summary>
    Public Sub StartTracing()
        Dim lobjTextWriterTraceListener As System.Diagnostics.TextWriterTraceListener
        Dim lobjAppReader As New AppSettingsReader

        Try
            If CBool(lobjAppReader.GetValue(TRACE_NAME, GetType(Boolean))) Then
                lobjTextWriterTraceListener = New System.Diagnostics.TextWriterTraceListener(Application.StartupPath & "\" & TRACE_FILE_NAME)
                lobjTextWriterTraceListener.Name = TRACE_NAME
                Trace.Listeners.Add(lobjTextWriterTraceListener)
                Trace.AutoFlush = True
            End If
        Catch ex As Exception

        End Try

        lobjAppReader = Nothing
    End Sub

    ''' <summary>
    ''' Finds the listener by the name StartTracing gave it and closes it to release the file. Clear
    ''' then removes every Trace listener, not just this one.
    ''' </summary>
    Public Sub StopTracing()
        Try
            If Not Trace.Listeners.Item(TRACE_NAME) Is Nothing Then
                Trace.Listeners.Item(TRACE_NAME).Close()
                Trace.Listeners.Clear()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the file only to read its length and compares it with TRACE_FILE_SIZE; with a limit of
    ''' 1048576 and a 2 MB file it returns True. Any exception while opening reports False.
    ''' </summary>
    Public Function IsTraceFileLarge() As Boolean

        Dim fs As FileStream

        Try

            If File.Exists(Application.StartupPath & "\" & TRACE_FILE_NAME) Then

                fs = File.OpenRead(Application.StartupPath & "\" & TRACE_FILE_NAME)

                If fs.Length > TRACE_FILE_SIZE Then

                    fs.Close()

                    Return True

                End If
                fs.Close()
            End If

            Return False

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Resetting attributes first lets File.Delete remove a read-only file, which it would
    ''' otherwise refuse. Errors are swallowed so startup carries on.
    ''' </summary>
    Public Sub DeleteTraceFile()
        Try
            If File.Exists(Application.StartupPath & "\" & TRACE_FILE_NAME) Then

                File.SetAttributes(Application.StartupPath & "\" & TRACE_FILE_NAME, FileAttributes.Normal)

                File.Delete(Application.StartupPath & "\" & TRACE_FILE_NAME)

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Loads the byte threshold IsTraceFileLarge uses, so it must run before that check, as
    ''' MainProcess does. If the setting is missing or not a Long, TRACE_FILE_SIZE keeps its prior
    ''' value.
    ''' </summary>
    Public Sub SetTraceFileSize()

        Try
            Dim lobjAppReader As New AppSettingsReader

            TRACE_FILE_SIZE = CLng(lobjAppReader.GetValue(TRACE_FILE_SIZE_CONFIG_NAME, GetType(Long)))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works like StartTracing but for Debug output, and also points Console output at the same
    ''' writer, so Console writes land in the debug file.
    ''' </summary>
    Public Sub StartDebuging()
        Dim lobjTextWriterTraceListener As System.Diagnostics.TextWriterTraceListener
        Dim lobjAppReader As New AppSettingsReader

        Try
            If CBool(lobjAppReader.GetValue(DEBUG_NAME, GetType(Boolean))) Then
                lobjTextWriterTraceListener = New System.Diagnostics.TextWriterTraceListener(Application.StartupPath & "\" & DEBUG_FILE_NAME)
                lobjTextWriterTraceListener.Name = DEBUG_NAME
                Debug.Listeners.Add(lobjTextWriterTraceListener)
                Debug.AutoFlush = True

                Console.SetOut(lobjTextWriterTraceListener.Writer)

            End If
        Catch ex As Exception

        End Try

        lobjAppReader = Nothing
    End Sub

    ''' <summary>
    ''' Restores Console output to the real standard output before closing the listener, since the
    ''' console would otherwise keep writing to a closed writer.
    ''' </summary>
    Public Sub StopDebuging()

        Dim lobjWriter As StreamWriter

        Try
            If Not Debug.Listeners.Item(DEBUG_NAME) Is Nothing Then

                lobjWriter = New StreamWriter(Console.OpenStandardOutput)
                lobjWriter.AutoFlush = True

                Console.SetOut(lobjWriter)

                Debug.Listeners.Item(DEBUG_NAME).Close()
                Debug.Listeners.Clear()
            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Performs the same length check as IsTraceFileLarge, against DEBUG_FILE_SIZE and the debug
    ''' file.
    ''' </summary>
    Public Function IsDebugFileLarge() As Boolean

        Dim fs As FileStream

        Try

            If File.Exists(Application.StartupPath & "\" & DEBUG_FILE_NAME) Then

                fs = File.OpenRead(Application.StartupPath & "\" & DEBUG_FILE_NAME)

                If fs.Length > DEBUG_FILE_SIZE Then
                    fs.Close()
                    Return True
                End If
                fs.Close()
            End If

            Return False

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Uses the same read-only-tolerant delete as DeleteTraceFile. MainProcess calls it on every
    ''' start, so each run normally begins with a fresh debug file.
    ''' </summary>
    Public Sub DeleteDebugFile()
        Try
            If File.Exists(Application.StartupPath & "\" & DEBUG_FILE_NAME) Then
                File.SetAttributes(Application.StartupPath & "\" & DEBUG_FILE_NAME, FileAttributes.Normal)
                File.Delete(Application.StartupPath & "\" & DEBUG_FILE_NAME)
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Only reads ex despite ByRef, and puts the form and method name ahead of the message.
    ''' </summary>
    Public Sub ExceptionHandler(ByVal pstrFrmName As String, ByVal pstrMethodName As String, ByRef ex As Exception)
        MessageBox.Show(pstrFrmName & ": " & pstrMethodName & "()" & vbNewLine & "Exception: " & ex.Message, "My Broker", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' STAThread here affects only the startup thread. The UI runs on the new thread, so that
    ''' thread's apartment is set to STA before Start, as Windows Forms needs. Main returns at once,
    ''' and the process lives on through that foreground thread.
    ''' </summary>
    <STAThread()> _
    Public Sub Main()
        Dim mainthread As New System.Threading.Thread(AddressOf MainProcess)
        mainthread.Priority = ThreadPriority.Highest
        mainthread.Name = "Main Thread"
        mainthread.SetApartmentState(ApartmentState.STA)
        mainthread.Start()

    End Sub
    Public Sub MainProcess()

        'Dimension a ThreadExceptionHandling Object 
        Dim ThreadExceptionHandler As New System.Threading.ThreadExceptionEventHandler(AddressOf UnHandledException)

        'Create an instance of the ApplicationExceptionHandling Object, and add it to the application's exception-handling chain 
        AddHandler Application.ThreadException, ThreadExceptionHandler

        'Code to Check Whether the Instance of the Application is already Running 


        If UBound(System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then
            ' GetProcessesByName includes the current process, so UBound > 0 means at least two
            ' processes share this name.
            MessageBox.Show("Another Instance Of the Application is Currently Running.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        DeleteDebugFile()
        SetTraceFileSize()

        'This should be the default action for starting
        'Tracing. Trace file becomes large in size.

        If IsTraceFileLarge() Then
            DeleteTraceFile()
        End If

        If GetInputState() Then
            Application.DoEvents()
        End If

        'Following Code is Just a Quick Solutions To Handled the Problem of The Starting of RenmeRio.exe without The Logo.gif File 

        If Not File.Exists(Application.StartupPath & "\logo_1024.gif") Then
            ' This helper path is relative to the working directory. Shell waits for it to finish,
            ' and either branch then ends the process with End, so the user must start again.
            ' Without the helper, startup continues without the logo file.
            If File.Exists("DownloadRenmeRioConfig.exe") Then
                Shell("DownloadRenmeRioConfig.exe", vbNormalFocus, True)
                If Not File.Exists(Application.StartupPath & "\logo_1024.gif") Then
                    MsgBox("Exiting Application - Please select Application.license file from setup instllation folder.")
                    End
                Else
                    MsgBox("Application has been configured properly.Please restart the apllication for further usage.", MsgBoxStyle.Information)
                    End
                End If
            End If
        End If


        'static event handling for DoEvents
        AddHandler GetDataForStocks.ForceDoEvent, AddressOf ForceDoEvent


        ' Runs the message loop and blocks until the main form closes.
        Application.Run(New frmMDI)


    End Sub

    ''' <summary>
    ''' Writes gobjBusinessLogic to BusinessLogic.data in the startup folder with BinaryFormatter,
    ''' overwriting any existing file. The whole object graph must be serializable, and a failure is
    ''' swallowed.
    ''' </summary>
    Public Sub SerializeBO()
        Try

            Const FILE_NAME As String = "\BusinessLogic.data"
            Dim ObjStream As New FileStream(Application.StartupPath & FILE_NAME, FileMode.Create)
            Dim objBFormatter As New BinaryFormatter
            objBFormatter.Serialize(ObjStream, gobjBusinessLogic)

            'Close the stream
            ObjStream.Close()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Passes pstrkey to Chart.exe as command-line text. Any chart process tracked in
    ''' mintChartExeProcId is killed before the new one starts. The listener is created and started
    ''' once, then reused on later calls.
    ''' </summary>
    Public Sub OpenChartWindow(Optional ByVal pstrkey As String = "")
        Try
            'Serialize business object
            If Not File.Exists(Application.StartupPath & CHART_EXE_BO_FILE_NAME) Then

                SerializeBO()

            End If

            ' GetProcessById throws once the process has exited, so the Catch is what usually
            ' resets the id. The Shell result below overwrites it anyway.
            If mintChartExeProcId > 0 Then
                Try
                    Dim p As Process = Process.GetProcessById(mintChartExeProcId)
                    If Not p Is Nothing Then
                        p.Kill()
                    Else
                        mintChartExeProcId = 0
                    End If
                Catch ex As Exception
                    mintChartExeProcId = 0
                End Try
            End If

            ' The chart viewer connects back to this listener for its depth lines.
            If gobjChartsListner Is Nothing Then
                gobjChartsListner = New ChartsListner
                gobjChartsListner.startListner()
            End If

            ' Shell returns the new process id, which is kept so the next open or CloseChartExe
            ' can kill it.
            mintChartExeProcId = Shell("Chart.exe " & pstrkey, AppWinStyle.MaximizedFocus)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reverses OpenChartWindow. It kills the tracked chart process, stops and drops the listener
    ''' so the next open makes a fresh one, and deletes the serialized file so the next open writes
    ''' it again.
    ''' </summary>
    Public Sub CloseChartExe()
        Try
            If mintChartExeProcId > 0 Then
                Try
                    Dim p As Process = Process.GetProcessById(mintChartExeProcId)
                    If Not p Is Nothing Then
                        p.Kill()
                    Else
                        mintChartExeProcId = 0
                    End If
                Catch ex As Exception
                    mintChartExeProcId = 0
                End Try
            End If

            If Not gobjChartsListner Is Nothing Then
                gobjChartsListner.stopListenerthread()
                gobjChartsListner = Nothing
            End If

            If File.Exists(Application.StartupPath & CHART_EXE_BO_FILE_NAME) Then
                File.Delete(Application.StartupPath & CHART_EXE_BO_FILE_NAME)
            End If
        Catch ex As Exception

        End Try
    End Sub

    'Evt Handler to Handle UnHandled Exceptions. Captures the Exception Source and Stack Trace Information and 
    'Prints This Information as The Details of the Unhandled Exception 
    Public Sub UnHandledException(ByVal sender As System.Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        ' Writes only when a Debug listener exists, that is after StartDebuging enabled the debug
        ' file; otherwise the exception passes without a trace. Because this handler is attached
        ' to Application.ThreadException, UI-thread exceptions no longer raise the default Windows
        ' Forms error dialog.
        If Debug.Listeners.Count > 0 Then
            Debug.WriteLine("************Exception*****************")
            Debug.WriteLine("**Time Of Exception**" & DateTime.Now.ToString & "**")
            Debug.WriteLine(e.Exception)
            Debug.WriteLine("*******Exception Details**************")
            Debug.WriteLine("UnHandledException : ")
            Debug.WriteLine("Source : " & e.Exception.Source)
            Debug.WriteLine("Message : " & e.Exception.Message)
            ' TargetSite is Nothing under Mono for a thread aborted while it sleeps (CloseThreads).
            Debug.WriteLine("TargetSite.Name : " & e.Exception.TargetSite?.Name)
            Debug.WriteLine("StackTrace : " & e.Exception.StackTrace)
            Debug.WriteLine("**************************************")
        End If
    End Sub
    
End Module
