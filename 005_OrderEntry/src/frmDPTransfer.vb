' Shows a web report for the logged-in user, either in the form's embedded browser or in a
' separate Internet Explorer window, as the OpenReportsInBrowser app setting decides. Load reads
' that setting and calls GenerateUrl to build the address from the current server and login
' details. The Activated handler then opens that address.
Imports System.Configuration
Imports HTTPRequestHelper
Imports GUI.Constants
Imports UserConfiguration

Public Class frmDPTransfer
    Inherits System.Windows.Forms.Form

#Region "Private members"

    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean

#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

#Region "Form Events"

    Private Sub frmDPTransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objReader As New AppSettingsReader

        Try
            ' If the setting is missing or not a Boolean, the error is only logged and the flag
            ' keeps its default False, so the embedded browser is used.
            mblnOpenReportsInBrowser = CType(objReader.GetValue("OpenReportsInBrowser", GetType(Boolean)), Boolean)
        Catch objException As Exception
            Debug.WriteLine("There was some error fetching OpenReportsInBrowser from config file from frmDPTransfer ", objException.Message)
        End Try
        GenerateUrl()
        ActivatedWhenShown(Me, AddressOf frmDPTransfer_Activated)
    End Sub

    Private Sub frmDPTransfer_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If mblnOpenReportsInBrowser = True Then
            Me.Hide()
            ' The form hides itself, and the URL is wrapped in quotes so it reaches the browser as
            ' one argument.
            Shell("C:\Program Files\Internet Explorer\IEXPLORE.EXE " & """" & mstrReportUrl & """", AppWinStyle.NormalFocus)
        Else
            'Indicates process initiated
            Me.Cursor = Cursors.WaitCursor

            'This code is added for Caching issue
            ctlWebBrowser.Navigate(mstrReportUrl)

            'Reset cursor
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub GenerateUrl()
        ' The login values are appended as they are, without URL encoding, each after its constant
        ' in a fixed order: back-office id, login key, user type.
        mstrReportUrl = "http://" & HTTPHelper.ServerCurrent & "/"
        mstrReportUrl = mstrReportUrl & WEB_DP_TRANSFER
        mstrReportUrl = mstrReportUrl & WEB_DP_TRANSFER_PARAM1
        mstrReportUrl = mstrReportUrl & WEB_DP_TRANSFER_PARAM2
        mstrReportUrl = mstrReportUrl & modMDI.gobjUtilityLoginDetails.UserBackOfficeId
        mstrReportUrl = mstrReportUrl & WEB_DP_TRANSFER_PARAM3
        mstrReportUrl = mstrReportUrl & modMDI.gobjUtilityLoginDetails.LoginKeyValue
        mstrReportUrl = mstrReportUrl & WEB_DP_TRANSFER_PARAM4
        mstrReportUrl = mstrReportUrl & modMDI.gobjUtilityLoginDetails.UserType
    End Sub
#End Region

End Class
