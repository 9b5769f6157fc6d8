Imports AxSHDocVw
Imports System
Imports System.Configuration
Imports System.Diagnostics


Public Class frmReportPortFolio

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ' All frmReports implementation is generic. Use any one
    ' Report Uri can be generated based on constants defined
    ' The html display can be done in WebBrowser control or IE
    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean
    Private mblnPageLoaded As Boolean


    ''' <summary>
    ''' The setting is read before the URL is built. If it is unreadable, the flag stays False and
    ''' the built-in browser is used.
    ''' </summary>
    Private Sub frmReportPortFolio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lobjAppReader As New AppSettingsReader
        Try
            mblnOpenReportsInBrowser = CType(lobjAppReader.GetValue("OpenReportsInBrowser", GetType(System.Boolean)), Boolean)
        Catch ex As Exception
            Debug.WriteLine("There was some error fetching OpenReportsInBrowser from config file from frmReportOtherServices", ex.Message)
        End Try

        GenerateUrl()
        ActivatedWhenShown(Me, AddressOf frmReportPortFolio_Activated)
    End Sub

    ''' <summary>
    ''' This runs on every activation; the report is navigated only on the first one, while IE is
    ''' started again each time the window regains focus.
    ''' </summary>
    Private Sub frmReportPortFolio_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Navigate to the URL specified as reportUrl
        If mblnOpenReportsInBrowser = False Then
            If mblnPageLoaded Then Exit Sub
            mblnPageLoaded = True
            Me.Cursor = Cursors.WaitCursor
            ctlWebBrowser.Navigate(mstrReportUrl)
            Me.Cursor = Cursors.Default
        Else
            Me.Hide()
            ' Quotes become %22 so the whole URL stays one quoted argument to IE.
            Shell("""C:\Program Files\Internet Explorer\IEXPLORE.EXE"" """ & Replace(mstrReportUrl, """", "%22") & """", AppWinStyle.NormalFocus)
        End If
    End Sub

    ''' <summary>
    ''' There is no Try here, so an exception leaves the form's Load handler.
    ''' </summary>
    Private Sub GenerateUrl()
        If GUI.Constants.WEB_PORTFOLIO_REPORT.Trim.Length > 0 Then
            mstrReportUrl = GUI.Constants.WEB_PORTFOLIO_REPORT
        Else
            mstrReportUrl = "http://" + HTTPRequestHelper.HTTPHelper.ServerCurrent
        End If
        ' This part is always appended, even when blank.
        mstrReportUrl += GUI.Constants.WEB_PORTFOLIO_REPORT_PARAM1_VALUES

        ' The login key, user number and back-office code follow in this order. Each is added only
        ' when its constant is non-blank. For example, "?x=1", "&k=", "A1", "&u=", 7 give
        ' "...?x=1&k=A1&u=7".
        If GUI.Constants.WEB_PORTFOLIO_REPORT_PARAM2.Trim <> "" Then
            mstrReportUrl += GUI.Constants.WEB_PORTFOLIO_REPORT_PARAM2
            mstrReportUrl += gobjUtilityLoginDetails.LoginKeyValue
        End If

        If GUI.Constants.WEB_PORTFOLIO_REPORT_PARAM3.Trim <> "" Then
            mstrReportUrl += GUI.Constants.WEB_PORTFOLIO_REPORT_PARAM3
            mstrReportUrl += CStr(gobjUtilityLoginDetails.UserId)
        End If
        If GUI.Constants.WEB_PORTFOLIO_REPORT_PARAM4.Trim <> "" Then
            mstrReportUrl += GUI.Constants.WEB_PORTFOLIO_REPORT_PARAM4
            mstrReportUrl += gobjUtilityLoginDetails.UserBackOfficeId
        End If


    End Sub

    Private Sub frmReportPortFolio_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
