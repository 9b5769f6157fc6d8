''' <summary>
''' Fetches one market's index text on a background thread and delivers it on the parent form's
''' thread through IndicesEvent. The caller sets MktName and SetParentForm, then calls FetchIndices,
''' which aborts any earlier worker before starting a new one. The worker reads the endpoint from
''' app settings, calls the service through the shared proxy, and marshals the string via the form's
''' Invoke into UpdateIndices, which raises the event. If there is no endpoint setting, or any
''' exception occurs, the worker ends without raising the event. CloseThread stops a running worker.
''' </summary>
Public Class OtherMarketIndices

    Public Event IndicesEvent As IndicesFound

    Private Const SERVICE_URL_KEY As String = "ReadIndices_ForeinExhReaderWS_Service"

    Private mMktName As String

    Private mIndicesThread As Threading.Thread
    ''' <summary>
    ''' One proxy is shared by both workers; only one worker runs at a time because FetchIndices
    ''' aborts the previous one.
    ''' </summary>
    Private mobjForeinExhReaderWS As New ReadIndices.ForeinExhReaderWS.Service

    Private mparentForm As Windows.Forms.Form

    ''' <summary>
    ''' Bound to UpdateIndices so that handlers of IndicesEvent run on the thread that owns the
    ''' parent form.
    ''' </summary>
    Private mobjdel As New OtherMarketIndices.IndicesFound(AddressOf UpdateIndices)

    Property MktName() As String
        Get
            Return mMktName
        End Get
        Set(ByVal Value As String)
            mMktName = Value
        End Set
    End Property

    Property SetParentForm() As Windows.Forms.Form
        Get
            Return Me.mparentForm
        End Get
        Set(ByVal Value As Windows.Forms.Form)
            Me.mparentForm = Value
        End Set
    End Property

    Public Sub FetchIndices()
        If Not mIndicesThread Is Nothing Then
            mIndicesThread.Abort()
            mIndicesThread = Nothing
        End If
        ' For example, " asian " becomes "ASIAN" and picks the Asian call, while "Europe", an
        ' empty name or Nothing falls through to the US call.
        If Trim(UCase(mMktName)) = "ASIAN" Then
            mIndicesThread = New System.Threading.Thread(AddressOf Me.ShowAsianMarketsIndices)
        Else
            mIndicesThread = New System.Threading.Thread(AddressOf Me.ShowUSMarketsIndices)
        End If

        mIndicesThread.Start()
    End Sub

    Private Sub UpdateIndices(ByVal pstrIndices As String)
        RaiseEvent IndicesEvent(pstrIndices)
    End Sub

    ''' <summary>
    ''' Points the proxy at the address of the ReadIndices_ForeinExhReaderWS_Service setting.
    ''' Without that setting there is no service to ask, and False is returned.
    ''' </summary>
    Private Function SetServiceUrl() As Boolean
        Dim lstrUrl As String = System.Configuration.ConfigurationManager.AppSettings(SERVICE_URL_KEY)
        ' A missing or blank setting means no call is made and no event is raised.
        If lstrUrl Is Nothing OrElse lstrUrl.Trim = "" Then Return False
        mobjForeinExhReaderWS.Url = lstrUrl.Trim
        Return True
    End Function

    Private Sub ShowAsianMarketsIndices()
        Try
            If Not SetServiceUrl() Then Exit Sub
            ' Convert.ToString turns a Nothing result into an empty string. Invoke blocks this
            ' worker until the form's thread has run the handlers.
            Me.mparentForm.Invoke(Me.mobjdel, System.Convert.ToString(Me.mobjForeinExhReaderWS.ReadAsianIndices()))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ShowUSMarketsIndices()
        Try
            If Not SetServiceUrl() Then Exit Sub
            Me.mparentForm.Invoke(Me.mobjdel, System.Convert.ToString(Me.mobjForeinExhReaderWS.ReadUSIndices()))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' After this, no event can come from the stopped worker; calling it with no worker running
    ''' does nothing.
    ''' </summary>
    Public Sub CloseThread()
        If Not mIndicesThread Is Nothing Then
            mIndicesThread.Abort()
            mIndicesThread = Nothing
        End If
    End Sub

    Delegate Sub IndicesFound(ByVal pstrIndices As String)

End Class
