' Shows a stocks report page either in the form's embedded browser or in an external Internet
' Explorer window. The address is built once in Load from the current server, an optional stocks
' path and the login key. Load also reads the OpenReportsInBrowser setting. The Activated handler
' then uses that flag and the finished address.
Option Strict On

Imports GUI.Constants

Public Class frmELRANIXStocks
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts as the server root only. GenerateUrl appends the path and key onto it, so a second
    ''' call would duplicate them.
    ''' </summary>
    Dim mstrReportUrl As String = "http://" & HTTPRequestHelper.HTTPHelper.ServerCurrent & "/"
    Dim mblnOpenReportsInBrowser As Boolean
    Dim mblnPageLoaded As Boolean
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region " End of specific Macro code "
#Region " Events Implementations "
#Region " Control Events "

    Private Sub frmELRANIXStocks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim objAppSettingsReader As New System.Configuration.AppSettingsReader
        Try
            ' When the setting cannot be read, the flag keeps its default False and the embedded
            ' browser is used.
            mblnOpenReportsInBrowser = CBool(objAppSettingsReader.GetValue("OpenReportsInBrowser", GetType(Boolean)))
        Catch Ex As Exception
            System.Diagnostics.Debug.WriteLine("There was some error fetching OpenReportsInBrowser from config file from frmELRANIXStocks", Ex.Message)
        End Try
        GenerateUrl()
        ActivatedWhenShown(Me, AddressOf frmELRANIXStocks_Activated)
    End Sub

    Private Sub GenerateUrl()
        If WEB_ELRANIX_STOCKS.Trim.Length > 0 Then
            mstrReportUrl &= WEB_ELRANIX_STOCKS
        End If

        mstrReportUrl &= gobjUtilityConnParameters.LoginKeyValue

    End Sub

    Private Sub frmELRANIXStocks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmELRANIXStocks_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Activated fires each time the form regains focus; the page is navigated only the first time.
        If mblnOpenReportsInBrowser = False Then
            If mblnPageLoaded Then Exit Sub
            mblnPageLoaded = True
            Me.Cursor = Cursors.WaitCursor
            ctlWebBrowser.Navigate(mstrReportUrl)
            Me.Cursor = Cursors.Default
        Else
            Me.Hide()
            ' Embedded quotes are replaced with %22 so the quoted argument stays intact. The
            ' hidden form relaunches the browser on each later activation.
            Shell("""C:\Program Files\Internet Explorer\IEXPLORE.EXE"" """ & mstrReportUrl.Replace("""", "%22") & """", AppWinStyle.MaximizedFocus)
        End If

    End Sub
#End Region
#End Region
#End Region

End Class
