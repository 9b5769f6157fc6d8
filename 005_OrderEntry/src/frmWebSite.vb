Option Strict On
Imports GUI

''' <summary>
''' Shows the home page from GUI.Constants.WEB_SITE, either in the embedded browser or in an
''' external Internet Explorer window.
''' </summary>
Public Class frmWebSite
    Inherits cmpForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean
    Private mblnPageLoaded As Boolean

    'Form Load
    Private Sub frmWebSite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objappsettings As New System.Configuration.AppSettingsReader() ' fetching the value of OpenReportsInBrowser
        Try
            ' If the key is missing or not a Boolean, the error is only logged and the flag stays
            ' False, so the page opens inside the form.
            mblnOpenReportsInBrowser = CBool(objappsettings.GetValue("OpenReportsInBrowser", GetType(Boolean)))
        Catch ex As Exception
            Debug.WriteLine("There was some error fetching OpenReportsInBrowser from config file from frmReportOtherServices", ex.Message)
        End Try

        GenerateUrl()
        ActivatedWhenShown(Me, AddressOf frmWebSite_Activated)

    End Sub
    ''' <summary>
    ''' Activated fires each time the form regains focus, so the embedded page is navigated only on
    ''' the first activation.
    ''' </summary>
    Private Sub frmWebSite_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If mblnOpenReportsInBrowser = False Then
            If mblnPageLoaded Then Exit Sub
            mblnPageLoaded = True

            Me.Cursor = Cursors.WaitCursor
            ctlWebBrowser.Navigate(mstrReportUrl)
            Me.Cursor = Cursors.Default
        Else
            ' The form is hidden rather than closed, so it stays open while the external browser
            ' shows the page.
            Me.Hide()
            Shell("C:\Program Files\Internet Explorer\IEXPLORE.EXE " & mstrReportUrl, AppWinStyle.NormalFocus)
        End If

    End Sub

    Private Sub GenerateUrl()
        mstrReportUrl = GUI.Constants.WEB_SITE

    End Sub
End Class
