''' <summary>
''' Shows one web page in a browser control, taking its address and window title when built, and
''' closes when Escape is pressed.
''' </summary>
Public Class frmUseFullLinks
    Dim mstrURL As String

    ''' <summary>
    ''' Private, so the form can only be built with an address and a title.
    ''' </summary>
    Private Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal pstrURL As String, ByVal pstrTitle As String)
        MyBase.New()
        InitializeComponent()
        ' Kept until Load, which passes it to the browser.
        mstrURL = pstrURL
        Me.Text = pstrTitle
    End Sub

    ''' <summary>
    ''' Runs once when the form loads, so the page is loaded a single time.
    ''' </summary>
    Private Sub frmUseFullLinks_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Cursor = Cursors.WaitCursor
        ctlWebBrowser.Navigate(mstrURL)
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub frmUseFullLinks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
