''' <summary>
''' Product, version and broker details from the settings (GUI.Constants), with the web site link.
''' </summary>
Public Class frmAbout

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & gstrMyTitle
        lblTitle.Text = gstrMyTitle
        lblVersion.Text = "Version " & Application.ProductVersion
        lblClientName.Text = GUI.Constants.CLIENT_NAME
        lblSebiRegNo.Text = gstrSebiRegNo
        lnkWebSite.Text = GUI.Constants.WEB_SITE_LINK_NAME
        lnkWebSite.Visible = GUI.Constants.WEB_SITE.Trim.Length > 0
    End Sub

    Private Sub lnkWebSite_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWebSite.LinkClicked
        Me.Close()
        gfrmMDIMain.OpenWebSite()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

End Class
