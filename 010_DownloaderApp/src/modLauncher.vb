''' <summary>
''' Starts the downloader: it reads up to four positional command-line values into module-level
''' globals and sets up file logging from the application config. It then shows the download form
''' modally and closes the logs once the form is dismissed. Log files sit in the startup folder
''' under fixed names, and listeners are registered under the names the stop routines later look up.
''' The start, stop, size and delete helpers swallow their own errors, so a logging problem does not
''' halt the program. Exceptions on the UI thread are written to Trace.
''' </summary>
Module modLauncher
	Public Const HTTP_COMPRESSED As String = "HTTPCOMPRESSED"
	Public Const HTTP_TIMEOUT_MIN As Integer = 30000
	' constants for services response
	Public Const SUCCESS_FLAG As String = "0"
	' Y/N answer
	Public Const YESNO_Y As String = "Y"
	Public Const YESNO_N As String = "N"
	' Boolean
	Public Const BOOLEAN_TRUE_STRING As String = "TRUE"
	Public Const BOOLEAN_FALSE_STRING As String = "FALSE"
	
	'27 Jan 2006: Combined MBP flag
	Public Const COMBINED_MBP As String = "COMBINEDMBP"
	Public Const SHOW_CHARTS As String = "CHARTS"
	'20 Feb 2006: SocketCompresssed flag
	Public Const SOCKET_COMPRESSED As String = "SOCKETCOMPRESSED"
	Public Const COMPRESSED_PARAMETER As String = "compressed"
	Public Const NO_OF_BYTES_TO_READ As Integer = 4
	Public gstrExeName As String = Nothing
	Public gstrUserId As String = Nothing
	Public gstrLoginKey As String = Nothing
	''' <summary>
	''' Stays "O" when fewer than four arguments are given.
	''' </summary>
	Public gstrDownloadType As String = "O"
	''' <summary>
	''' Zero-based positions of the command-line arguments; any argument past the fourth is ignored.
	''' </summary>
	Private Enum PARAMETERS
		EXE_NAME = 0
		USER_ID = 1
		LOGIN_KEY = 2
		DOWNLOAD_TYPE = 3
	End Enum
	
	'For Trace:
	Private TRACE_NAME As String = "StartTrace"
	Private TRACE_FILE_NAME As String = "DownloadTraceLogFile.txt"
	''' <summary>
	''' Limit in bytes used by IsTraceFileLarge; SetTraceFileSize can replace it with the
	''' TraceFileSize config value.
	''' </summary>
	Private TRACE_FILE_SIZE As Long = 5000000
	Private TRACE_FILE_SIZE_CONFIG_NAME As String = "TraceFileSize"
	
	'For Debugging
	Private DEBUG_NAME As String = "StartDebug"
	Private DEBUG_FILE_NAME As String = "DownloadDebugLogFile.txt"
	Private DEBUG_FILE_SIZE As Long = 5000000
	Private DEBUG_FILE_SIZE_CONFIG_NAME As String = "DebugFileSize"
	<STAThread()> _
	Sub Main(ByVal pstrParameters() As String)
		' Attached before any form is shown, so exceptions on the UI thread during the dialog
		' reach UnHandledException instead of the default error dialog.
		Dim ThreadExceptionHandler As New Threading.ThreadExceptionEventHandler(AddressOf UnHandledException)
		AddHandler Application.ThreadException, ThreadExceptionHandler
		
		If Not pstrParameters Is Nothing Then
			Dim intCount As Integer
			For intCount = 0 To pstrParameters.Length - 1
				'1st param : Exe Name
				
				If intCount = PARAMETERS.EXE_NAME Then
					gstrExeName = pstrParameters(intCount).Trim()
				ElseIf intCount = PARAMETERS.USER_ID Then 
					'2nd param : User Id
					gstrUserId = pstrParameters(intCount).Trim()
				ElseIf intCount = PARAMETERS.LOGIN_KEY Then 
					'3rd param : Login Key
					gstrLoginKey = pstrParameters(intCount).Trim()
				ElseIf intCount = PARAMETERS.DOWNLOAD_TYPE Then 
					'4th param : Download Type
					gstrDownloadType = pstrParameters(intCount).Trim()
				End If
				
				' This runs on every pass but appends only once, since the name then ends with
				' ".EXE" in any case. For example, "downloader" becomes "downloader.EXE". An empty name is
				' left empty.
				If Not gstrExeName Is Nothing AndAlso gstrExeName.Trim.Length > 0 Then
					If gstrExeName.Trim.ToUpper.EndsWith(".EXE") = False Then
						gstrExeName = gstrExeName.Trim + ".EXE"
					End If
				End If
			Next
		End If
		' The old debug log is deleted before StartDebuging opens a new listener on the same path,
		' so each run starts a fresh debug file; the trace file is not removed here.
		DeleteDebugFile()
		StartDebuging()
		StartTracing()
           Dim objfrmDownloadUpdates As New frmDownloadUpdates()
           ' ShowDialog blocks until the form closes, so the logs stay open for the whole session.
           objfrmDownloadUpdates.ShowDialog()

		StopDebuging()
		StopTracing()
	End Sub
	
	''' <summary>
	''' Writes through Trace, so these details reach the trace log file only when StartTracing
	''' enabled it.
	''' </summary>
	Public Sub UnHandledException(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
		
		Trace.WriteLine("*****************************")
		Trace.WriteLine("UnHandledException : ")
		Trace.WriteLine("Source : " & e.Exception.Source)
		Trace.WriteLine("Message : " & e.Exception.Message)
		Trace.WriteLine("TargetSite.Name : " & e.Exception.TargetSite.Name)
		Trace.WriteLine("StackTrace : " & e.Exception.StackTrace)
		
	End Sub
	
	Public Sub StartTracing()
		
		'Start tracing if the flag is set true in config file.
		Dim objAppSettingsReader As System.Configuration.AppSettingsReader
		objAppSettingsReader = New System.Configuration.AppSettingsReader
		
		Try
			
			' GetValue throws when the key is missing or is not a Boolean; the empty Catch then
			' leaves tracing off.
			If CType(objAppSettingsReader.GetValue(TRACE_NAME, GetType(Boolean)), Boolean) = True Then
				'Open trace file
				Dim objTextWriterTraceListener As System.Diagnostics.TextWriterTraceListener
				objTextWriterTraceListener = New System.Diagnostics.TextWriterTraceListener(Application.StartupPath & "\" & TRACE_FILE_NAME)
				objTextWriterTraceListener.Name = TRACE_NAME
				Trace.Listeners.Add(objTextWriterTraceListener)
				' AutoFlush pushes each line to disk at once, so the log stays complete even if
				' the process ends abruptly.
				Trace.AutoFlush = True
			End If
			
		Catch ex As Exception
		End Try
		
		objAppSettingsReader = Nothing
		
	End Sub
	
	Public Sub StopTracing()
		
		' If tracing never started, the lookup by name returns Nothing and Close throws; the empty
		' Catch absorbs that.
		Try
			
			' Close the trace file.
			Trace.Listeners(TRACE_NAME).Close()
			
		Catch ex As Exception
		End Try
		
	End Sub
	
	''' <summary>
	''' Returns True only when the trace file exists and exceeds TRACE_FILE_SIZE bytes. With
	''' 5,000,000, a file of 5,000,001 bytes gives True and one of exactly 5,000,000 gives False. A
	''' missing or unreadable file gives False.
	''' </summary>
	Public Function IsTraceFileLarge() As Boolean
		Dim lfsTraceFile As System.IO.FileStream
		
		Try
			
			If System.IO.File.Exists(Application.StartupPath & "\" & TRACE_FILE_NAME) = True Then
				
				lfsTraceFile = System.IO.File.OpenRead(Application.StartupPath & "\" & TRACE_FILE_NAME)
				
				'bytes
				If lfsTraceFile.Length > TRACE_FILE_SIZE Then
					lfsTraceFile.Close()
					Return True
				End If
				lfsTraceFile.Close()
			End If
			Return False
			
		Catch ex As Exception
			Return False
		End Try
		
	End Function
	
	Public Sub DeleteTraceFile()
		
		Try
			
			If System.IO.File.Exists(Application.StartupPath & "\" & TRACE_FILE_NAME) = True Then
				' Ensure the file is not read-only.
				System.IO.File.SetAttributes(Application.StartupPath & "\" & TRACE_FILE_NAME, IO.FileAttributes.Normal)
				' Now can delete the file
				System.IO.File.Delete(Application.StartupPath & "\" & TRACE_FILE_NAME)
			End If
			
		Catch ex As Exception
		End Try
		
	End Sub
	
	''' <summary>
	''' If the key is absent or is not a Long, the previous limit is kept.
	''' </summary>
	Public Sub SetTraceFileSize()
		
		Try
			Dim objAppSettingsReader As System.Configuration.AppSettingsReader
			objAppSettingsReader = New System.Configuration.AppSettingsReader
			TRACE_FILE_SIZE = CType(objAppSettingsReader.GetValue(TRACE_FILE_SIZE_CONFIG_NAME, GetType(Long)), Long)
		Catch ex As Exception
		End Try
		
	End Sub
	
	Public Sub StartDebuging()
		
		'Start Debuging if the flag is set true in config file.
		Dim objAppSettingsReader As System.Configuration.AppSettingsReader
		objAppSettingsReader = New System.Configuration.AppSettingsReader
		
		Try
			
			If CType(objAppSettingsReader.GetValue(DEBUG_NAME, GetType(Boolean)), Boolean) = True Then
				
				'Open Debug file
				Dim objTextWriterTraceListener As System.Diagnostics.TextWriterTraceListener
				objTextWriterTraceListener = New System.Diagnostics.TextWriterTraceListener(Application.StartupPath & "\" & DEBUG_FILE_NAME)
				objTextWriterTraceListener.Name = DEBUG_NAME
				Debug.Listeners.Add(objTextWriterTraceListener)
				Debug.AutoFlush = True
				' Redirects console output into the debug log, so Console.WriteLine calls such as
				' the secure-list error message land in the file.
				Console.SetOut(objTextWriterTraceListener.Writer)
			End If
			
		Catch ex As Exception
		End Try
		
		objAppSettingsReader = Nothing
		
	End Sub
	
	Public Sub StopDebuging()
		
		Try
			
			' Close the Debug file.
			Debug.Listeners(DEBUG_NAME).Close()
			
		Catch ex As Exception
		End Try
		
	End Sub
	
	''' <summary>
	''' Same rules as IsTraceFileLarge, applied to the debug file and DEBUG_FILE_SIZE.
	''' </summary>
	Public Function IsDebugFileLarge() As Boolean
		Dim lfsDebugFile As System.IO.FileStream
		
		Try
			
			If System.IO.File.Exists(Application.StartupPath & "\" & DEBUG_FILE_NAME) = True Then
				
				lfsDebugFile = System.IO.File.OpenRead(Application.StartupPath & "\" & DEBUG_FILE_NAME)
				
				'bytes
				If lfsDebugFile.Length > DEBUG_FILE_SIZE Then
					lfsDebugFile.Close()
					Return True
				End If
				lfsDebugFile.Close()
			End If
			Return False
			
		Catch ex As Exception
			Return False
		End Try
		
	End Function
	
	''' <summary>
	''' Errors such as a locked file are ignored, so the old debug log may remain and be reused.
	''' </summary>
	Public Sub DeleteDebugFile()
		
		Try
			
			If System.IO.File.Exists(Application.StartupPath & "\" & DEBUG_FILE_NAME) = True Then
				' Ensure the file is not read-only.
				System.IO.File.SetAttributes(Application.StartupPath & "\" & DEBUG_FILE_NAME, IO.FileAttributes.Normal)
				' Now can delete the file
				System.IO.File.Delete(Application.StartupPath & "\" & DEBUG_FILE_NAME)
			End If
			
		Catch ex As Exception
		End Try
		
	End Sub
	
End Module
