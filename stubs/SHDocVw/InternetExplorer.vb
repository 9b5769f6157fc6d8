' Stand-in for SHDocVw's InternetExplorer automation object (IE is not to be had): a plain window
' holding the stand-in browser control, shown when Visible is set and sent where Navigate says.
Public Interface IWebBrowserApp
    Property Visible() As Boolean
    ReadOnly Property LocationURL() As String
    Sub Navigate(ByVal URL As String, Optional ByRef Flags As Object = Nothing, Optional ByRef TargetFrameName As Object = Nothing, Optional ByRef PostData As Object = Nothing, Optional ByRef Headers As Object = Nothing)
End Interface

Public Class InternetExplorerClass
    Implements IWebBrowserApp

    Private mfrmWindow As Form
    Private mctlBrowser As AxSHDocVw.AxWebBrowser

    Private Sub CreateWindow()
        If mfrmWindow IsNot Nothing Then Return
        ' This window is a form inside this program's own process, unlike the real automation
        ' object, whose window belongs to a separate browser process.
        mfrmWindow = New Form With {.Text = "Internet Explorer", .Size = New Size(800, 600)}
        mctlBrowser = New AxSHDocVw.AxWebBrowser With {.Dock = DockStyle.Fill}
        mfrmWindow.Controls.Add(mctlBrowser)
    End Sub

    Public Property Visible() As Boolean Implements IWebBrowserApp.Visible
        Get
            Return mfrmWindow IsNot Nothing AndAlso mfrmWindow.Visible
        End Get
        Set(ByVal Value As Boolean)
            CreateWindow()
            mfrmWindow.Visible = Value
        End Set
    End Property

    Public ReadOnly Property LocationURL() As String Implements IWebBrowserApp.LocationURL
        Get
            Return If(mctlBrowser Is Nothing, "", mctlBrowser.LocationURL)
        End Get
    End Property

    Public Sub Navigate(ByVal URL As String, Optional ByRef Flags As Object = Nothing, Optional ByRef TargetFrameName As Object = Nothing, Optional ByRef PostData As Object = Nothing, Optional ByRef Headers As Object = Nothing) Implements IWebBrowserApp.Navigate
        CreateWindow()
        mctlBrowser.Navigate(URL, Flags, TargetFrameName, PostData, Headers)
        mfrmWindow.Text = URL & " - Internet Explorer"
    End Sub
End Class
