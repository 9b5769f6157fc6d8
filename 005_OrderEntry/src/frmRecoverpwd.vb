' Lets a user request password recovery by login id: the submit handler sends the id to the
' forgot-password servlet through GetDataFromServer and shows the server's message. The form keeps
' two three-slot arrays of parameter names and values. Load fills the login-id name in slot 0,
' Submit fills its value, and GetDataFromServer writes the login-key and thick-client pairs into
' the last two slots before posting. Replies are read as "status|message~..." strings, where
' status "1" marks an error, and failures inside the request come back in that same shape.
Option Explicit On 

Imports Microsoft.VisualBasic
Imports System
Imports GUI.GUIUtilities
Imports Constants.UserConstants

Public Class frmRecoverpwd
    ''' <summary>
    ''' Three slots, indices 0 to 2: slot 0 carries the login id, while slots 1 and 2 are
    ''' overwritten by GetDataFromServer on every call.
    ''' </summary>
    Dim mstrNameParameters() As String = New String(2) {}
    Dim mstrValueParameters() As String = New String(2) {}
    Dim lstrValue As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        ' An empty login id stops here, before any request is built.
        If txtLoginId.Text = "" Then
            MessageBox.Show("Please Enter Login Id ", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        mstrValueParameters(0) = txtLoginId.Text
        lstrValue = GetDataFromServer(Constants.UserConstants.SERVLET_ForgotPassword, mstrNameParameters, mstrValueParameters)
        ' A reply such as "1|Invalid login~x|0" splits into status "1" and field "Invalid
        ' login~x". Splitting that field on "~" leaves "Invalid login" as the text shown.
        Dim arr1() As String = lstrValue.ToString().Split(New Char() {"|"c})
        Dim arr2() As String = arr1(1).Split(New Char() {"~"c})
        If arr1(0) = "1" Then ' If status is 1 it is error
            MessageBox.Show(arr2(0), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Any status other than "1" counts as success, so the message is shown as information and
        ' the form closes.
        MessageBox.Show(arr2(0), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Cursor = Cursors.Default
        Me.Close()

    End Sub

    Private Sub frmRecoverpwd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mstrNameParameters(0) = Constants.UserConstants.PARAMLoginID
    End Sub

    Public Function GetDataFromServer(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As System.Delegate = Nothing) As String
        ' Checked first, so a mismatch returns an error in the same "status|message|0" form that
        ' callers parse.
        If pstrParameters.Length <> pstrValues.Length Then
            Return "1|Parameter size mismatch|0"
        End If
        Dim objHTTPHelper As New HTTPRequestHelper.HTTPHelper
        objHTTPHelper.Method = "Post"
        objHTTPHelper.TimeOut = gintHTTPTimeOut

        ' Proxy credentials are applied only when a proxy server is configured.
        If Not gobjUtilityConnParameters.PROXYSERVER Is Nothing Then
            objHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            objHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
            If Not gobjUtilityConnParameters.PROXYUSER Is Nothing Then
                objHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
                objHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If
        ' As in modMDI.GetDataFromServer: the main program's secure-servlet list or the
        ' secure-connection setting selects https.
        pblnSecure = IsServletInSecureList(pstrServlet) OrElse gblnSecureConnection
        ' The pblnSecure value passed by the caller is replaced just above, so only the servlet
        ' list and the global setting decide the protocol.
        If pblnSecure Then
            objHTTPHelper.Protocol = "https://"
        Else
            objHTTPHelper.Protocol = "http://"
        End If

        objHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        objHTTPHelper.Servlet = pstrServlet

        objHTTPHelper.CompressData = gblnHTTPCompressed

        ' The last two slots are reserved: the last gets the thick-client pair and the
        ' second-to-last gets the login key, with a null key sent as "". Any caller data in these
        ' slots is lost, and the arrays need at least two entries.
        pstrParameters(pstrParameters.Length - 1) = gobjUtilityConnParameters.ThickClientParameter
        pstrValues(pstrValues.Length - 1) = gobjUtilityConnParameters.ThickClientValue    ' Thick client check
        pstrParameters(pstrParameters.Length - 2) = gobjUtilityConnParameters.LoginKeyName
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            pstrValues(pstrValues.Length - 2) = ""
        Else
            pstrValues(pstrValues.Length - 2) = gobjUtilityConnParameters.LoginKeyValue
        End If
        objHTTPHelper.setValues(pstrParameters, pstrValues)

        Try
            ' With a delegate, sendThread runs the request and the handler receives the reply
            ' later, so "" is returned at once. Without one, send blocks and its reply is
            ' returned.
            If Not pobjDelegate Is Nothing Then
                AddHandler objHTTPHelper.OnHTTPResponseCompleted, CType(pobjDelegate, HTTPRequestHelper.HTTPHelper.ResponseReturned)
                objHTTPHelper.sendThread()
                Return ""
            Else
                Return objHTTPHelper.send()
            End If
        Catch objException As Exception
            ' The exception message is wrapped as status "1", so the submit handler shows it as an
            ' error.
            Return ("1|" & objException.Message & "|0")
        End Try

    End Function

    ' Checks whether servlet is in secure list or not.
    Private Function IsServletInSecureList(ByVal pstrServlet As String) As Boolean
        ' Slashes are stripped before the lookup, so "/abc/" becomes "abc". A null, empty or
        ' all-slash name, a missing script object, or any exception yields False.
        Try
            If Not pstrServlet Is Nothing Then
                If pstrServlet <> "" Then
                    pstrServlet = pstrServlet.Replace("/", "")
                    If pstrServlet <> "" Then
                        If Not gobjUtilityScript Is Nothing Then
                            Return gobjUtilityScript.IsServletInSecureList(pstrServlet)
                        End If
                    End If
                End If
            End If
            Return False

        Catch objException As Exception
            Return False
        End Try
    End Function

End Class
