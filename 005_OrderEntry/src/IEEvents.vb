''' <summary>
''' Watches the browser of a chart window and, once the page it was sent to has loaded, makes the
''' IEHTMLDocumentEvents handlers for its document (they let the page's script errors pass
''' without the browser's dialog).
''' </summary>
Public Class IEEvents

    Public lobjCallingForm As Form

    Private WithEvents mctlWebBrowser As AxSHDocVw.AxWebBrowser
    Private mstrURL As String
    Private mobjDocumentEvents As IEHTMLDocumentEvents

    Public Sub New(ByVal pctlWebBrowser As AxSHDocVw.AxWebBrowser, ByVal pstrURL As String)
        mctlWebBrowser = pctlWebBrowser
        mstrURL = pstrURL
    End Sub

    Private Sub mctlWebBrowser_NavigateComplete2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NavigateComplete2Event) Handles mctlWebBrowser.NavigateComplete2
        If CStr(e.uRL) = mstrURL Then
            mobjDocumentEvents = New IEHTMLDocumentEvents
        End If
    End Sub

End Class
