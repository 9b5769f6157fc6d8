''' <summary>
''' The broker's name, SEBI registration and web site as the settings (GUI.Constants) give them.
''' </summary>
Public Class frmContactUs

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmContactUs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblClientName.Text = GUI.Constants.CLIENT_NAME
        lblSebiRegNo.Text = gstrSebiRegNo
        lblWebSite.Text = GUI.Constants.WEB_SITE
        lnkWebSite.Text = GUI.Constants.WEB_SITE_LINK_NAME
        lnkWebSite.Visible = GUI.Constants.WEB_SITE.Trim.Length > 0
    End Sub

    Private Sub lnkWebSite_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWebSite.LinkClicked
        gfrmMDIMain.OpenWebSite()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
