' Loads and saves one connection profile as KEY=VALUE text in the program folder.
' GetSettingsFileName picks the file for both ReadSettings and SaveSettings, so both resolve a
' missing name the same way: the first line of CurrentConnSettings.txt, else LAN. ReadSettings
' first resets every field through InitializeValues, then passes each line to SetValue, which
' parses numbers and Y/N flags. SaveSettings writes all twenty keys back in a fixed order, using
' GetFlag for flags. The properties only read and write the backing fields, so nothing reaches
' disk until SaveSettings is called.
Imports System.IO

''' <summary>
''' One named connection profile ("LAN", "INTERNET", "LEASED LINE", ...), kept as KEY=VALUE lines
''' in "&lt;name&gt;.ini" in the program's folder, e.g. LAN.ini. Keys are compared after trimming and
''' upper-casing, the value is everything after the first "=", flags are Y or N, and times are in
''' milliseconds. A key missing from the file keeps its default.
''' </summary>
Public Class ConnSettings

    ''' <summary>
    ''' Public defaults, used both by InitializeValues and by SetValue when a time does not parse;
    ''' in milliseconds 900000 is 15 minutes and 3600000 is one hour.
    ''' </summary>
    Public Const DEFAULT_LOCK_INTERVAL As Long = 900000
    Public Const DEFAULT_LOGOUT_INTERVAL As Long = 3600000

    Private Const DEFAULT_SETTINGS_NAME As String = "LAN"
    ''' <summary>
    ''' Only the first line of this file is read, as the profile name to use when none is passed.
    ''' </summary>
    Private Const CURRENT_SETTINGS_FILE As String = "CurrentConnSettings.txt"
    Private Const SETTINGS_FILE_EXTENSION As String = ".ini"
    ''' <summary>
    ''' Only the first "=" on a line splits key from value, so values may contain it:
    ''' "FTPPASSWORD=a=b" gives "a=b".
    ''' </summary>
    Private Const SEPARATOR As Char = "="c
    Private Const YES As String = "Y"
    Private Const NO As String = "N"

    ''' <summary>
    ''' Keys read from a file are upper-cased before SetValue compares them with these constants, so
    ''' each constant must stay upper-case or its key could never match; SaveSettings writes them
    ''' exactly as spelled here.
    ''' </summary>
    Private Const KEY_SERVER As String = "SERVER"
    Private Const KEY_PROXYSERVER As String = "PROXYSERVER"
    Private Const KEY_PROXYPORT As String = "PROXYPORT"
    Private Const KEY_PROXYUSER As String = "PROXYUSER"
    Private Const KEY_PROXYPASSWORD As String = "PROXYPASSWORD"
    Private Const KEY_VSATUSER As String = "VSATUSER"
    Private Const KEY_FTPSERVER As String = "FTPSERVER"
    Private Const KEY_FTPUSERNAME As String = "FTPUSERNAME"
    Private Const KEY_FTPPASSWORD As String = "FTPPASSWORD"
    Private Const KEY_FTPPATH As String = "FTPPATH"
    Private Const KEY_FTPMASTERSFILENAME As String = "FTPMASTERSFILENAME"
    Private Const KEY_FTPSCREENSFILENAME As String = "FTPSCREENSFILENAME"
    Private Const KEY_FTPCOMMODITIESFILENAME As String = "FTPCOMMODITIESFILENAME"
    Private Const KEY_LOCKINTERVAL As String = "LOCKINTERVAL"
    Private Const KEY_LOGOUTTIME As String = "LOGOUTTIME"
    Private Const KEY_HTTPTIMEOUT As String = "HTTPTIMEOUT"
    Private Const KEY_HTTPCOMPRESSED As String = "HTTPCOMPRESSED"
    Private Const KEY_USESECUREHTTP As String = "USESECUREHTTP"
    Private Const KEY_SOCKETCOMPRESSION As String = "SOCKETCOMPRESSION"
    Private Const KEY_COMBINEDMBP As String = "COMBINEDMBP"

    ''' <summary>
    ''' Backing fields, set by InitializeValues, SetValue and the property setters; none of the
    ''' setters checks ranges or formats.
    ''' </summary>
    Private mstrServer As String
    Private mstrProxyServer As String
    Private mintProxyPort As Integer
    Private mstrProxyUser As String
    Private mstrProxyPassword As String
    Private mblnVSATUser As Boolean
    Private mstrFtpServer As String
    Private mstrFtpUserName As String
    Private mstrFtpPassword As String
    Private mstrFtpPath As String
    Private mstrFtpMastersFileName As String
    Private mstrFtpScreensFileName As String
    Private mstrFtpCommoditiesFileName As String
    Private mlngLockInterval As Long
    Private mlngLogOutTime As Long
    Private mintHTTPTimeOut As Integer
    Private mblnHTTPCompressed As Boolean
    Private mblnUseSecureHTTP As Boolean
    Private mstrSocketCompression As String
    Private mblnCombinedMBP As Boolean

    ''' <summary>
    ''' A new instance holds only the defaults; no file is read until ReadSettings is called.
    ''' </summary>
    Public Sub New()
        InitializeValues()
    End Sub

#Region "Properties"

    ''' <summary>
    ''' "host:port", or several such addresses separated by commas in order of preference.
    ''' </summary>
    Public Property Server() As String
        Get
            Return mstrServer
        End Get
        Set(ByVal Value As String)
            mstrServer = Value
        End Set
    End Property

    Public Property ProxyServer() As String
        Get
            Return mstrProxyServer
        End Get
        Set(ByVal Value As String)
            mstrProxyServer = Value
        End Set
    End Property

    Public Property ProxyPort() As Integer
        Get
            Return mintProxyPort
        End Get
        Set(ByVal Value As Integer)
            mintProxyPort = Value
        End Set
    End Property

    Public Property ProxyUser() As String
        Get
            Return mstrProxyUser
        End Get
        Set(ByVal Value As String)
            mstrProxyUser = Value
        End Set
    End Property

    Public Property ProxyPassword() As String
        Get
            Return mstrProxyPassword
        End Get
        Set(ByVal Value As String)
            mstrProxyPassword = Value
        End Set
    End Property

    Public Property VSATUser() As Boolean
        Get
            Return mblnVSATUser
        End Get
        Set(ByVal Value As Boolean)
            mblnVSATUser = Value
        End Set
    End Property

    Public Property FtpServer() As String
        Get
            Return mstrFtpServer
        End Get
        Set(ByVal Value As String)
            mstrFtpServer = Value
        End Set
    End Property

    Public Property FtpUserName() As String
        Get
            Return mstrFtpUserName
        End Get
        Set(ByVal Value As String)
            mstrFtpUserName = Value
        End Set
    End Property

    Public Property FtpPassword() As String
        Get
            Return mstrFtpPassword
        End Get
        Set(ByVal Value As String)
            mstrFtpPassword = Value
        End Set
    End Property

    Public Property FtpPath() As String
        Get
            Return mstrFtpPath
        End Get
        Set(ByVal Value As String)
            mstrFtpPath = Value
        End Set
    End Property

    Public Property FtpMastersFileName() As String
        Get
            Return mstrFtpMastersFileName
        End Get
        Set(ByVal Value As String)
            mstrFtpMastersFileName = Value
        End Set
    End Property

    Public Property FtpScreensFileName() As String
        Get
            Return mstrFtpScreensFileName
        End Get
        Set(ByVal Value As String)
            mstrFtpScreensFileName = Value
        End Set
    End Property

    Public Property FtpCommoditiesFileName() As String
        Get
            Return mstrFtpCommoditiesFileName
        End Get
        Set(ByVal Value As String)
            mstrFtpCommoditiesFileName = Value
        End Set
    End Property

    ''' <summary>
    ''' Idle milliseconds before the terminal locks.
    ''' </summary>
    Public Property LockInterval() As Long
        Get
            Return mlngLockInterval
        End Get
        Set(ByVal Value As Long)
            mlngLockInterval = Value
        End Set
    End Property

    ''' <summary>
    ''' Idle milliseconds before the user is logged out.
    ''' </summary>
    Public Property LogOutTime() As Long
        Get
            Return mlngLogOutTime
        End Get
        Set(ByVal Value As Long)
            mlngLogOutTime = Value
        End Set
    End Property

    ''' <summary>
    ''' Milliseconds a request waits for the server; 0 keeps the default.
    ''' </summary>
    Public Property HTTPTimeOut() As Integer
        Get
            Return mintHTTPTimeOut
        End Get
        Set(ByVal Value As Integer)
            mintHTTPTimeOut = Value
        End Set
    End Property

    Public Property HTTPCompressed() As Boolean
        Get
            Return mblnHTTPCompressed
        End Get
        Set(ByVal Value As Boolean)
            mblnHTTPCompressed = Value
        End Set
    End Property

    Public Property UseSecureHTTP() As Boolean
        Get
            Return mblnUseSecureHTTP
        End Get
        Set(ByVal Value As Boolean)
            mblnUseSecureHTTP = Value
        End Set
    End Property

    ''' <summary>
    ''' One of the codes SocketConnection.SocketHelper.GetCompressionTypes lists.
    ''' </summary>
    Public Property SocketCompression() As String
        Get
            Return mstrSocketCompression
        End Get
        Set(ByVal Value As String)
            mstrSocketCompression = Value
        End Set
    End Property

    Public Property CombinedMBP() As Boolean
        Get
            Return mblnCombinedMBP
        End Get
        Set(ByVal Value As Boolean)
            mblnCombinedMBP = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Resets every field to its default. Because ReadSettings calls this first, reading a second
    ''' profile into the same instance leaves nothing behind from the first.
    ''' </summary>
    Private Sub InitializeValues()
        mstrServer = ""
        mstrProxyServer = ""
        mintProxyPort = 0
        mstrProxyUser = ""
        mstrProxyPassword = ""
        mblnVSATUser = False
        mstrFtpServer = ""
        mstrFtpUserName = ""
        mstrFtpPassword = ""
        mstrFtpPath = ""
        mstrFtpMastersFileName = ""
        mstrFtpScreensFileName = ""
        mstrFtpCommoditiesFileName = ""
        mlngLockInterval = DEFAULT_LOCK_INTERVAL
        mlngLogOutTime = DEFAULT_LOGOUT_INTERVAL
        mintHTTPTimeOut = 0
        mblnHTTPCompressed = False
        mblnUseSecureHTTP = False
        mstrSocketCompression = ""
        mblnCombinedMBP = False
    End Sub

    ''' <summary>
    ''' Reads the profile pstrSettingsName. Without a name, the profile named on the first line of
    ''' CurrentConnSettings.txt is read, or "LAN" when that file is missing or blank. A missing
    ''' profile file leaves every value at its default.
    ''' </summary>
    Public Sub ReadSettings(Optional ByVal pstrSettingsName As String = Nothing)
        Dim lstrLine As String
        Dim lintSeparator As Integer
        ' The name is resolved once, before any field is reset, so a missing or blank name falls
        ' back as GetSettingsFileName describes.
        Dim lstrFileName As String = GetSettingsFileName(pstrSettingsName)

        InitializeValues()
        ' A missing file is not an error: the defaults already set stay in place, and
        ' Debug.WriteLine reports it only in debug builds.
        If Not File.Exists(lstrFileName) Then
            Debug.WriteLine("Error in ReadSettings. File not found." & lstrFileName)
            Exit Sub
        End If
        Using lobjReader As New StreamReader(lstrFileName)
            lstrLine = lobjReader.ReadLine()
            While Not lstrLine Is Nothing
                lintSeparator = lstrLine.IndexOf(SEPARATOR)
                ' A result of -1 (no "=") or 0 (empty key) skips the line, so blank lines and free
                ' text are ignored.
                If lintSeparator > 0 Then
                    ' Only the key is trimmed and upper-cased; " server =host:80" gives key SERVER
                    ' and value "host:80", while "SERVER= host:80" keeps the leading space in the
                    ' value.
                    SetValue(lstrLine.Substring(0, lintSeparator).Trim.ToUpper, lstrLine.Substring(lintSeparator + 1))
                End If
                lstrLine = lobjReader.ReadLine()
            End While
        End Using
    End Sub

    ''' <summary>
    ''' Writes every value to the profile pstrSettingsName (chosen as in ReadSettings), replacing
    ''' the file.
    ''' </summary>
    Public Sub SaveSettings(Optional ByVal pstrSettingsName As String = Nothing)
        Dim lstrFileName As String = GetSettingsFileName(pstrSettingsName)

        ' Clears read-only and similar attributes first; opening a read-only file for writing
        ' would otherwise throw.
        If File.Exists(lstrFileName) Then File.SetAttributes(lstrFileName, FileAttributes.Normal)
        ' Append is False, so the file is truncated or created; keys it held that are not written
        ' below are lost.
        Using lobjWriter As New StreamWriter(lstrFileName, False)
            ' Each key is written once, in a fixed order, so reading this file back with
            ' ReadSettings gives the same values.
            lobjWriter.WriteLine(KEY_SERVER & SEPARATOR & mstrServer)
            lobjWriter.WriteLine(KEY_PROXYSERVER & SEPARATOR & mstrProxyServer)
            lobjWriter.WriteLine(KEY_PROXYPORT & SEPARATOR & mintProxyPort)
            lobjWriter.WriteLine(KEY_PROXYUSER & SEPARATOR & mstrProxyUser)
            lobjWriter.WriteLine(KEY_PROXYPASSWORD & SEPARATOR & mstrProxyPassword)
            lobjWriter.WriteLine(KEY_VSATUSER & SEPARATOR & GetFlag(mblnVSATUser))
            lobjWriter.WriteLine(KEY_FTPSERVER & SEPARATOR & mstrFtpServer)
            lobjWriter.WriteLine(KEY_FTPUSERNAME & SEPARATOR & mstrFtpUserName)
            lobjWriter.WriteLine(KEY_FTPPASSWORD & SEPARATOR & mstrFtpPassword)
            lobjWriter.WriteLine(KEY_FTPPATH & SEPARATOR & mstrFtpPath)
            lobjWriter.WriteLine(KEY_FTPMASTERSFILENAME & SEPARATOR & mstrFtpMastersFileName)
            lobjWriter.WriteLine(KEY_FTPSCREENSFILENAME & SEPARATOR & mstrFtpScreensFileName)
            lobjWriter.WriteLine(KEY_FTPCOMMODITIESFILENAME & SEPARATOR & mstrFtpCommoditiesFileName)
            ' Long and Integer fields are turned into text by the & concatenation and parsed back
            ' by TryParse in SetValue.
            lobjWriter.WriteLine(KEY_LOCKINTERVAL & SEPARATOR & mlngLockInterval)
            lobjWriter.WriteLine(KEY_LOGOUTTIME & SEPARATOR & mlngLogOutTime)
            lobjWriter.WriteLine(KEY_HTTPTIMEOUT & SEPARATOR & mintHTTPTimeOut)
            lobjWriter.WriteLine(KEY_HTTPCOMPRESSED & SEPARATOR & GetFlag(mblnHTTPCompressed))
            lobjWriter.WriteLine(KEY_USESECUREHTTP & SEPARATOR & GetFlag(mblnUseSecureHTTP))
            lobjWriter.WriteLine(KEY_SOCKETCOMPRESSION & SEPARATOR & mstrSocketCompression)
            lobjWriter.WriteLine(KEY_COMBINEDMBP & SEPARATOR & GetFlag(mblnCombinedMBP))
        End Using
    End Sub

    ''' <summary>
    ''' A number that does not parse keeps the default.
    ''' </summary>
    Private Sub SetValue(ByVal pstrKey As String, ByVal pstrValue As String)
        ' Keys with no Case are ignored, and when a key appears twice the later line wins, because
        ' each line overwrites the field.
        Select Case pstrKey
            Case KEY_SERVER
                mstrServer = pstrValue
            Case KEY_PROXYSERVER
                mstrProxyServer = pstrValue
            Case KEY_PROXYPORT
                ' TryParse stores 0 when parsing fails, which equals this field's default, so no
                ' explicit reset is needed here or for HTTPTIMEOUT.
                Integer.TryParse(pstrValue.Trim, mintProxyPort)
            Case KEY_PROXYUSER
                mstrProxyUser = pstrValue
            Case KEY_PROXYPASSWORD
                mstrProxyPassword = pstrValue
            Case KEY_VSATUSER
                mblnVSATUser = IsFlagSet(pstrValue)
            Case KEY_FTPSERVER
                mstrFtpServer = pstrValue
            Case KEY_FTPUSERNAME
                mstrFtpUserName = pstrValue
            Case KEY_FTPPASSWORD
                mstrFtpPassword = pstrValue
            Case KEY_FTPPATH
                mstrFtpPath = pstrValue
            Case KEY_FTPMASTERSFILENAME
                mstrFtpMastersFileName = pstrValue
            Case KEY_FTPSCREENSFILENAME
                mstrFtpScreensFileName = pstrValue
            Case KEY_FTPCOMMODITIESFILENAME
                mstrFtpCommoditiesFileName = pstrValue
            Case KEY_LOCKINTERVAL
                ' A failed TryParse has already stored 0, so the default must be restored
                ' explicitly: "LOCKINTERVAL=15m" would otherwise give 0 instead of 900000.
                If Not Long.TryParse(pstrValue.Trim, mlngLockInterval) Then mlngLockInterval = DEFAULT_LOCK_INTERVAL
            Case KEY_LOGOUTTIME
                If Not Long.TryParse(pstrValue.Trim, mlngLogOutTime) Then mlngLogOutTime = DEFAULT_LOGOUT_INTERVAL
            Case KEY_HTTPTIMEOUT
                Integer.TryParse(pstrValue.Trim, mintHTTPTimeOut)
            Case KEY_HTTPCOMPRESSED
                mblnHTTPCompressed = IsFlagSet(pstrValue)
            Case KEY_USESECUREHTTP
                mblnUseSecureHTTP = IsFlagSet(pstrValue)
            Case KEY_SOCKETCOMPRESSION
                ' Unlike the other string values, this one is trimmed, so "SOCKETCOMPRESSION= Z "
                ' stores "Z".
                mstrSocketCompression = pstrValue.Trim
            Case KEY_COMBINEDMBP
                mblnCombinedMBP = IsFlagSet(pstrValue)
        End Select
    End Sub

    ''' <summary>
    ''' For example "LAN" gives "&lt;program folder&gt;/LAN.ini".
    ''' </summary>
    Private Shared Function GetSettingsFileName(ByVal pstrSettingsName As String) As String
        Dim lstrName As String = pstrSettingsName
        ' Both the pointer file and the profile files are looked up in the program's base folder,
        ' not the current directory.
        Dim lstrCurrentFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, CURRENT_SETTINGS_FILE)
        ' The pointer file is consulted only when the caller gives no name or only spaces; an
        ' explicit name is used even if the pointer file names another profile.
        If (lstrName Is Nothing OrElse lstrName.Trim.Length = 0) AndAlso File.Exists(lstrCurrentFile) Then
            Using lobjReader As New StreamReader(lstrCurrentFile)
                ' ReadLine returns Nothing for an empty file, which the next check treats like a
                ' blank name.
                lstrName = lobjReader.ReadLine()
            End Using
        End If
        ' Covers every remaining empty case: no name passed and no pointer file, or a pointer file
        ' that is empty or blank on its first line.
        If lstrName Is Nothing OrElse lstrName.Trim.Length = 0 Then lstrName = DEFAULT_SETTINGS_NAME
        ' The name is trimmed before the extension is added, so " LEASED LINE " gives "LEASED
        ' LINE.ini".
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, lstrName.Trim & SETTINGS_FILE_EXTENSION)
    End Function

    Private Shared Function IsFlagSet(ByVal pstrValue As String) As Boolean
        ' Trims and upper-cases, so "y" and " Y " count as set, while "YES", "N" and "" do not.
        Return pstrValue.Trim.ToUpper = YES
    End Function

    Private Shared Function GetFlag(ByVal pblnValue As Boolean) As String
        ' The inverse of IsFlagSet, so a flag saved here reads back unchanged.
        If pblnValue Then Return YES
        Return NO
    End Function

End Class
