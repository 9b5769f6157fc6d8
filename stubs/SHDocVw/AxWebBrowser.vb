' Stand-in for AxSHDocVw.AxWebBrowser, the Windows Forms wrapper of the IE WebBrowser ActiveX
' control (IE is not to be had): a plain control that shows the address it was sent to, keeps it
' in LocationURL, gives a plain mshtml document for it and raises NavigateComplete2 once the
' control's message loop runs.
Imports System.ComponentModel

Namespace Global.AxSHDocVw

    Public Class DWebBrowserEvents2_NavigateComplete2Event
        Public pDisp As Object
        Public uRL As Object

        Public Sub New(ByVal pDisp As Object, ByVal uRL As Object)
            Me.pDisp = pDisp
            Me.uRL = uRL
        End Sub
    End Class

    Public Delegate Sub DWebBrowserEvents2_NavigateComplete2EventHandler(ByVal sender As Object, ByVal e As DWebBrowserEvents2_NavigateComplete2Event)

    Public Class AxWebBrowser
        Inherits Control
        Implements ISupportInitialize

        Public Event NavigateComplete2 As DWebBrowserEvents2_NavigateComplete2EventHandler

        Private ReadOnly mtxtAddress As New TextBox With {.ReadOnly = True, .Dock = DockStyle.Top}
        Private mstrLocationURL As String = ""
        Private mobjDocument As mshtml.HTMLDocumentClass
        Private mblnCompletePending As Boolean
        Public Property OcxState() As AxHost.State

        Public Sub New()
            Controls.Add(mtxtAddress)
            BackColor = Color.White
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' The address of the last navigation.
        ''' </summary>
        Public ReadOnly Property LocationURL() As String
            Get
                Return mstrLocationURL
            End Get
        End Property

        Public ReadOnly Property Document() As Object
            Get
                Return mobjDocument
            End Get
        End Property

        ''' <summary>
        ''' Flags, target frame, post data and headers are all ignored here, while the real control
        ''' hands them to the browser along with the request.
        ''' </summary>
        Public Sub Navigate(ByVal URL As String, Optional ByRef flags As Object = Nothing, Optional ByRef targetFrameName As Object = Nothing, Optional ByRef postData As Object = Nothing, Optional ByRef headers As Object = Nothing)
            mstrLocationURL = URL
            mobjDocument = New mshtml.HTMLDocumentClass(URL)
            mtxtAddress.Text = URL
            If IsHandleCreated Then
                ' The real control raises NavigateComplete2 only once a page has arrived, and it
                ' can raise it once for each frame; here it fires once per call, queued on the
                ' message loop.
                BeginInvoke(New MethodInvoker(AddressOf RaiseNavigateComplete))
            Else
                mblnCompletePending = True
            End If
        End Sub

        Public Sub Navigate2(ByRef URL As Object, Optional ByRef flags As Object = Nothing, Optional ByRef targetFrameName As Object = Nothing, Optional ByRef postData As Object = Nothing, Optional ByRef headers As Object = Nothing)
            Navigate(CStr(URL), flags, targetFrameName, postData, headers)
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            If mblnCompletePending Then
                mblnCompletePending = False
                BeginInvoke(New MethodInvoker(AddressOf RaiseNavigateComplete))
            End If
        End Sub

        Private Sub RaiseNavigateComplete()
            RaiseEvent NavigateComplete2(Me, New DWebBrowserEvents2_NavigateComplete2Event(Me, mstrLocationURL))
        End Sub
    End Class

End Namespace
