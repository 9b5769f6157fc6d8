Public Class frmSplash

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The image is optional; without the file the panel keeps its plain background. It is
        ' scaled to the panel size.
        If System.IO.File.Exists(Application.StartupPath & "\Splash.JPG") Then
            ' set the Background image from the ApplicationPath
            Me.pnlmain.BackgroundImage = New Bitmap(New Bitmap(IO.Path.Combine(Application.StartupPath, "Splash.JPG")), Me.pnlmain.DisplayRectangle.Width, Me.pnlmain.DisplayRectangle.Height)
        End If
    End Sub
End Class
