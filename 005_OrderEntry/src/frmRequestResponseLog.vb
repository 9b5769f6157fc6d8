' Lets a user browse the HTTP requests and responses logged by HTTPHelper, either as one list in
' key order or grouped by servlet name. The radio buttons and the Fetch button bring one group box
' to the front and refill its list. GetTimeBasedRequest loads every request into lbxTimeBased.
' GetServletRequest fills cboServlet with distinct servlet names and caches each name's request
' list in mobjServletHash. Choosing a name reads that cache to fill lbxServlet, and selecting a
' request in either list formats it and its matching response into the two rich text boxes.
Imports GUI
Imports Constants.FormConstants
Imports HTTPRequestHelper

Public Class frmRequestResponseLog

#Region "Declarations"

    ''' <summary>
    ''' Maps a servlet name to the ArrayList from RequestOnServletName. It is rebuilt by
    ''' GetServletRequest and read when a combo item is chosen, so it is only filled after that
    ''' method has run.
    ''' </summary>
    Private mobjServletHash As Hashtable = New Hashtable

#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Functions"

    ''' <summary>
    ''' Walks every request key and stores each servlet name only the first time it is seen. The
    ''' hash lookup skips later requests with a name already present, so requests on servlets A, B,
    ''' A give the combo items A and B.
    ''' </summary>
    Private Sub GetServletRequest()
        cboServlet.Items.Clear()
        ' The combo box and the hash are cleared together so that every name listed in the combo
        ' box has a matching hash entry.
        mobjServletHash.Clear()
        Dim objKeys As ArrayList = HTTPHelper.Request.GetAllKeys
        Dim objRequest As MyRequest
        Dim objServletHash As ArrayList
        Dim strServletName As String
        Dim i As Integer
        For i = 0 To objKeys.Count - 1
            objRequest = HTTPHelper.Request(objKeys(i))
            strServletName = objRequest.ServletName
            If mobjServletHash.Contains(strServletName) Then
            Else
                objServletHash = HTTPHelper.Request.RequestOnServletName(strServletName)
                mobjServletHash.Add(strServletName, objServletHash)
                cboServlet.Items.Add(strServletName)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds the request objects themselves rather than text, so the list shows whatever their
    ''' ToString returns. The selection handler reads SelectedItem back as a MyRequest.
    ''' </summary>
    Private Sub GetTimeBasedRequest()
        lbxTimeBased.Items.Clear()
        Dim objKeys As ArrayList = HTTPHelper.Request.GetAllKeys
        Dim lngKey As Integer
        ' Because lngKey is an Integer, each key returned by GetAllKeys is converted to Integer
        ' before it is used as the index.
        For Each lngKey In objKeys
            lbxTimeBased.Items.Add(HTTPHelper.Request(lngKey))
        Next
    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Builds the request text from its fields, pairing each parameter name with the value at the
    ''' same index in ParameterValues. The response text holds the time, the raw result, then each
    ''' tilde-separated record numbered from 1.
    ''' </summary>
    Private Sub lbxTimeBased_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxTimeBased.SelectedIndexChanged

        Dim intCounter As Integer
        Dim objRequest As HTTPRequestHelper.MyRequest
        Dim strRequest As New Text.StringBuilder
        Dim objResponse As HTTPRequestHelper.MyResponse
        Dim strResponse As New Text.StringBuilder
        Dim strResultSet() As String
        Dim strDelimiters(0) As Char
        strDelimiters(0) = Constants.Characters.TILDA_CHAR

        ' Layout is suspended during the rebuild, and both the early exit and the normal end call
        ' ResumeLayout to match it.
        SuspendLayout()
        rtfRequest.Clear()
        rtfResponse.Clear()

        objRequest = lbxTimeBased.SelectedItem
        If objRequest Is Nothing Then
            ResumeLayout()
            Exit Sub
        End If

        strRequest.Append("URL  :  ")
        strRequest.Append(objRequest.URL)
        strRequest.Append(vbCrLf)
        strRequest.Append(" ServerName  :  ")
        strRequest.Append(objRequest.ServerName)
        strRequest.Append(vbCrLf)
        strRequest.Append(" Servlet Name  :  ")
        strRequest.Append(objRequest.ServletName)
        strRequest.Append(vbCrLf)
        strRequest.Append(" Method Called  :  ")
        strRequest.Append(objRequest.MethodCalled)
        strRequest.Append(vbCrLf)
        strRequest.Append(" Time Of Request  :  ")
        strRequest.Append(objRequest.TimeOfRequest)
        strRequest.Append(vbCrLf)
        strRequest.Append(" Parameter Name  : Parameter Values  ")
        For intCounter = 0 To objRequest.ParameterNames.Count - 1
            strRequest.Append(vbCrLf)
            strRequest.Append(objRequest.ParameterNames(intCounter))
            strRequest.Append(":")
            strRequest.Append(objRequest.ParameterValues(intCounter))
        Next
        objResponse = HTTPHelper.Response(objRequest.RequestId)
        ' Both text boxes are set only inside the Else branch, so a request with no logged
        ' response leaves both boxes cleared.
        If objResponse Is Nothing Then
        Else


            ' For example, "a~b~c" splits into three entries labelled Record 1 to Record 3. A
            ' result with no tilde yields one record holding the whole string.
            strResultSet = objResponse.ResultString.Split(strDelimiters)
            strResponse.Append("Time Of Response")
            strResponse.Append(vbCrLf)
            strResponse.Append(objResponse.TimeOfResponse)
            strResponse.Append(vbCrLf)
            strResponse.Append(objResponse.ResultString)
            strResponse.Append(vbCrLf)
            strResponse.Append(vbCrLf)
            For intCounter = 0 To strResultSet.Length - 1
                strResponse.Append("Record ")
                strResponse.Append(intCounter + 1)
                strResponse.Append(vbCrLf)
                strResponse.Append(strResultSet(intCounter))
                strResponse.Append(vbCrLf)
            Next
            rtfRequest.Text = strRequest.ToString
            rtfResponse.Text = strResponse.ToString
        End If
        ResumeLayout()


    End Sub

    ''' <summary>
    ''' Uses the same formatting as the time-based handler but leaves out the request time and the
    ''' response time.
    ''' </summary>
    Private Sub lbxServlet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxServlet.SelectedIndexChanged

        Dim intCounter As Integer
        Dim objRequest As HTTPRequestHelper.MyRequest
        Dim strRequest As New Text.StringBuilder
        Dim objResponse As HTTPRequestHelper.MyResponse
        Dim strResponse As New Text.StringBuilder
        Dim strResultSet() As String
        Dim strDelimiters(0) As Char
        strDelimiters(0) = Constants.Characters.TILDA_CHAR

        SuspendLayout()
        rtfRequest.Clear()
        rtfResponse.Clear()

        objRequest = lbxServlet.SelectedItem
        If objRequest Is Nothing Then
            ResumeLayout()
            Exit Sub
        End If

        strRequest.Append("URL  :  ")
        strRequest.Append(objRequest.URL)
        strRequest.Append(vbCrLf)
        strRequest.Append(" ServerName  :  ")
        strRequest.Append(objRequest.ServerName)
        strRequest.Append(vbCrLf)
        strRequest.Append(" Servlet Name  :  ")
        strRequest.Append(objRequest.ServletName)
        strRequest.Append(vbCrLf)
        strRequest.Append(" Method Called  :  ")
        strRequest.Append(objRequest.MethodCalled)
        strRequest.Append(vbCrLf)
        strRequest.Append(" Parameter Name  : Parameter Values  ")
        For intCounter = 0 To objRequest.ParameterNames.Count - 1
            strRequest.Append(vbCrLf)
            strRequest.Append(objRequest.ParameterNames(intCounter))
            strRequest.Append(":")
            strRequest.Append(objRequest.ParameterValues(intCounter))
        Next
        objResponse = HTTPHelper.Response(objRequest.RequestId)
        If objResponse Is Nothing Then
        Else

            strResultSet = objResponse.ResultString.Split(strDelimiters)
            strResponse.Append(objResponse.ResultString)
            strResponse.Append(vbCrLf)
            strResponse.Append(vbCrLf)
            For intCounter = 0 To strResultSet.Length - 1
                strResponse.Append("Record ")
                strResponse.Append(intCounter + 1)
                strResponse.Append(vbCrLf)
                strResponse.Append(strResultSet(intCounter))
                strResponse.Append(vbCrLf)
            Next
            rtfRequest.Text = strRequest.ToString
            rtfResponse.Text = strResponse.ToString
        End If
        ResumeLayout()
    End Sub

    Private Sub cboServlet_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboServlet.SelectedValueChanged
        lbxServlet.Items.Clear()
        If cboServlet.SelectedItem Is Nothing Then
            Exit Sub
        End If
        ' The trimmed name is used directly as the hash key, so it must equal the name stored by
        ' GetServletRequest.
        Dim strServletName As String = cboServlet.SelectedItem.Trim()
        Dim objServletHash As ArrayList = mobjServletHash(strServletName)
        Dim objRequest As HTTPRequestHelper.MyRequest
        Dim intCounter As Integer

        For intCounter = 0 To objServletHash.Count - 1
            objRequest = objServletHash(intCounter)
            lbxServlet.Items.Add(objRequest)
        Next

    End Sub

    ''' <summary>
    ''' Each branch brings the matching group box forward and reloads its list, so the shown view
    ''' always reflects the current log.
    ''' </summary>
    Private Sub optTimeBased_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTimeBased.CheckedChanged
        If optTimeBased.Checked Then
            grbTimeBased.BringToFront()
            GetTimeBasedRequest()
        Else
            grbServletTime.BringToFront()
            GetServletRequest()
        End If
    End Sub

    Private Sub optServletRequset_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optServletRequset.CheckedChanged
        If optServletRequset.Checked Then
            grbServletTime.BringToFront()
            GetServletRequest()
        Else
            grbTimeBased.BringToFront()
            GetTimeBasedRequest()
        End If
    End Sub

    ''' <summary>
    ''' Reloads whichever view optServletRequset currently selects without changing the option,
    ''' picking up requests logged since the last load.
    ''' </summary>
    Private Sub btnFetch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFetch.Click
        If optServletRequset.Checked Then
            grbServletTime.BringToFront()
            GetServletRequest()
        Else
            grbTimeBased.BringToFront()
            GetTimeBasedRequest()
        End If
    End Sub

    Private Sub btnWriteToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteToFile.Click
        ' Passes nothing to the helper, so the content and destination of the written file are
        ' decided entirely by WriteToTextFile.
        HTTPRequestHelper.HTTPHelper.WriteToTextFile()
    End Sub

#End Region

End Class
