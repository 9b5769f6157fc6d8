' Shows the daily report for the logged-in user. Load reads OpenReportsInBrowser from the
' application config and builds mstrReportUrl. The Activated handler then uses that address in one
' of two ways: once in the embedded browser, or by hiding the form and launching Internet
' Explorer. The address must be built before the first activation.
Imports System
Imports System.Configuration

Public Class frmReportDaily

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ' Same generic report window as frmReportPortFolio: the address comes from the GUI.Constants
    ' settings and is shown in the WebBrowser control or in IE.
    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean
    ''' <summary>
    ''' Becomes True on the first embedded navigation and is never reset, so the page loads once per
    ''' form instance.
    ''' </summary>
    Private mblnPageLoaded As Boolean

    Private Sub frmReportDaily_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lobjAppReader As New AppSettingsReader
        Try
            ' If the key is absent or not a Boolean, the exception is only logged and the flag
            ' stays False.
            mblnOpenReportsInBrowser = CType(lobjAppReader.GetValue("OpenReportsInBrowser", GetType(System.Boolean)), Boolean)
        Catch ex As Exception
            Debug.WriteLine("There was some error fetching OpenReportsInBrowser from config file from frmReportDaily", ex.Message)
        End Try

        GenerateUrl()
        ActivatedWhenShown(Me, AddressOf frmReportDaily_Activated)
    End Sub

    Private Sub frmReportDaily_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If mblnOpenReportsInBrowser = False Then
            If mblnPageLoaded Then Exit Sub
            mblnPageLoaded = True
            Me.Cursor = Cursors.WaitCursor
            ctlWebBrowser.Navigate(mstrReportUrl)
            Me.Cursor = Cursors.Default
        Else
            Me.Hide()
            ' Quotes inside the address are turned into %22 so they cannot end the quoted
            ' command-line argument early.
            Shell("""C:\Program Files\Internet Explorer\IEXPLORE.EXE"" """ & Replace(mstrReportUrl, """", "%22") & """", AppWinStyle.NormalFocus)
        End If
    End Sub

    Private Sub GenerateUrl()
        If GUI.Constants.WEB_DAILY_REPORT.Trim.Length > 0 Then
            mstrReportUrl = GUI.Constants.WEB_DAILY_REPORT
        Else
            mstrReportUrl = "http://" + HTTPRequestHelper.HTTPHelper.ServerCurrent
        End If
        ' PARAM1_VALUES is always appended. Each later parameter is added with its login value
        ' only when its constant is non-blank; for example, PARAM2 "&key=" with key ABC adds
        ' "&key=ABC".
        mstrReportUrl += GUI.Constants.WEB_DAILY_REPORT_PARAM1_VALUES

        If GUI.Constants.WEB_DAILY_REPORT_PARAM2.Trim <> "" Then
            mstrReportUrl += GUI.Constants.WEB_DAILY_REPORT_PARAM2
            mstrReportUrl += gobjUtilityLoginDetails.LoginKeyValue
        End If
        If GUI.Constants.WEB_DAILY_REPORT_PARAM3.Trim <> "" Then
            mstrReportUrl += GUI.Constants.WEB_DAILY_REPORT_PARAM3
            mstrReportUrl += CStr(gobjUtilityLoginDetails.UserId)
        End If
        If GUI.Constants.WEB_DAILY_REPORT_PARAM4.Trim <> "" Then
            mstrReportUrl += GUI.Constants.WEB_DAILY_REPORT_PARAM4
            mstrReportUrl += gobjUtilityLoginDetails.UserBackOfficeId
        End If
    End Sub

    Private Sub frmReportDaily_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

End Class
