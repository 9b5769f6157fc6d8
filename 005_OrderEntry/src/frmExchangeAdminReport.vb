Option Strict Off
Option Explicit On
Imports SHDocVw
Imports System.Configuration
Imports SocketConnection
Imports KeyMaps
Imports TransactionTypes
Imports ErrorLog
Imports ProcessLogin

Partial Public Class frmExchangeAdminReport
	Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Dim mstrReportUrl As String
    Dim mblnOpenReportsInBrowser As Boolean
    Dim mblnPageLoaded As Boolean
    Dim lobjAppReader As New System.Configuration.AppSettingsReader
    Dim o = Nothing
    Dim ie As InternetExplorerClass
    Dim wb As SHDocVw.IWebBrowserApp


    Private Sub frmReportsClient_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'look up for the report parameters
        Try
            ' If the setting is missing or not a Boolean, the flag stays False and the report
            ' opens in the embedded browser.
            mblnOpenReportsInBrowser = CType(lobjAppReader.GetValue("OpenReportsInBrowser", GetType(System.Boolean)), Boolean)
        Catch ex As Exception
            Debug.WriteLine("There was some error fetching OpenReportsInBrowser from config file from frmReportOtherServices", ex.Message)
        End Try
        GenerateUrl()
        ActivatedWhenShown(Me, AddressOf frmReportsClient_Activated)
    End Sub

    ''' <summary>
    ''' Activated fires each time the form regains focus, so the embedded report is navigated only on
    ''' the first activation.
    ''' </summary>
    Private Sub frmReportsClient_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If mblnOpenReportsInBrowser = False Then
            If mblnPageLoaded Then Exit Sub
            mblnPageLoaded = True
            Me.Cursor = Cursors.WaitCursor
            Try
                Dim tmp As Object = Nothing
                ctlWebBrowser1.Navigate(mstrReportUrl, tmp, tmp, tmp, tmp)
            Catch ex As Exception
                ' Closing the message re-activates the form, so the failed navigation is not retried.
                RemoveHandler MyBase.Activated, AddressOf frmReportsClient_Activated
                MessageBox.Show(ex.Message)
            End Try
            Me.Cursor = Cursors.Default
        Else
            ' The form is hidden, not closed, while the report shows in the separate window.
            Me.Hide()
            If ie Is Nothing Then ie = New InternetExplorerClass
            wb = ie
            wb.Visible = True
            wb.Navigate(mstrReportUrl, o, o, o, o)
        End If
    End Sub

    ' Generates the URL for the report
    Private Sub GenerateUrl()

        ' A missing config key throws before the server part is set, leaving mstrReportUrl empty.
        Try
            Dim strParameter1 As String = ""
            Dim strParameter2 As String = ""
            strParameter1 = CType(lobjAppReader.GetValue("WEB_EXCHANGE_REPORT_PARAM1", GetType(System.String)), String)
            strParameter2 = CType(lobjAppReader.GetValue("WEB_EXCHANGE_REPORT_PARAM2", GetType(System.String)), String)
            mstrReportUrl = "http://" & HTTPRequestHelper.HTTPHelper.ServerCurrent
            'Appends the login key and the user login id to mstrReportUrl
            If strParameter1.Trim() <> "" Then
                mstrReportUrl += strParameter1
                mstrReportUrl += gobjUtilityLoginDetails.LoginKeyValue
            End If
            If strParameter2.Trim() <> "" Then
                mstrReportUrl += strParameter2
                mstrReportUrl += gobjUtilityLoginDetails.UserLoginId
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ' Closes the form when Escape is pressed
    Private Sub frmReportsClient_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' KeyPreview is set on the form, so Escape is seen here even when the browser control has
        ' focus.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

End Class
