' Shows a funds report page either inside the form's embedded browser or in an external Internet
' Explorer window. The page address is the current server, an optional funds path and the login
' key. Load reads the OpenReportsInBrowser setting and builds the address. The Activated handler
' depends on both, so Load must have run first.
Option Strict On

Imports GUI.Constants

Public Class frmELRANIXFunds
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds only the server root at construction. GenerateUrl appends the rest, so calling it more
    ''' than once would append the path and key twice.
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

    Private Sub frmELRANIXFunds_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objAppSettingsReader As New System.Configuration.AppSettingsReader
        Try
            ' If the setting is missing or unreadable, the flag stays False and the page opens in
            ' the embedded browser.
            mblnOpenReportsInBrowser = CBool(objAppSettingsReader.GetValue("OpenReportsInBrowser", GetType(Boolean)))
        Catch Ex As Exception
            System.Diagnostics.Debug.WriteLine("There was some error fetching OpenReportsInBrowser from config file from frmELRANIXFunds", Ex.Message)
        End Try
        GenerateUrl()
        ActivatedWhenShown(Me, AddressOf frmELRANIXFunds_Activated)

    End Sub

    Private Sub GenerateUrl()
        If WEB_ELRANIX_FUNDS.Trim.Length > 0 Then
            mstrReportUrl &= WEB_ELRANIX_FUNDS
        End If

        mstrReportUrl &= gobjUtilityConnParameters.LoginKeyValue

    End Sub

    Private Sub frmELRANIXFunds_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmELRANIXFunds_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' This runs on every activation; the page is navigated only on the first one.
        If mblnOpenReportsInBrowser = False Then
            If mblnPageLoaded Then Exit Sub
            mblnPageLoaded = True
            Me.Cursor = Cursors.WaitCursor
            ctlWebBrowser.Navigate(mstrReportUrl)
            Me.Cursor = Cursors.Default
        Else
            Me.Hide()
            ' Quotes in the address become %22 so they cannot end the quoted command-line argument
            ' early. The form stays hidden, and this launch repeats on every activation.
            Shell("""C:\Program Files\Internet Explorer\IEXPLORE.EXE"" """ & mstrReportUrl.Replace("""", "%22") & """", AppWinStyle.MaximizedFocus)

        End If

    End Sub
#End Region
#End Region
#End Region

End Class
