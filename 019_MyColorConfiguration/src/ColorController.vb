''' <summary>
''' Loads and saves per-form color settings for one user, from a local SQLite database or, when
''' IsLDB is set, from a SQL Server database. The constructor makes sure the Shared connection for
''' the chosen backend belongs to the user and then loads the color and form-master collections
''' through GetInfo. Later lookups and edits use that same connection. Because the connections are
''' Shared, an instance created for another positive user id switches every existing instance to
''' that user's database. GetInfo(formName) turns a form name into its id and filters the colors by
''' it.
''' </summary>
Public Class ColorController
    Private mlngUserId As Long
    ''' <summary>
    ''' Both connections are Shared: an instance with a positive user id opens its user's database
    ''' when the connection is not yet open for that user, and later instances use it.
    ''' </summary>
    Private Shared mobjConnection As Finisar.SQLite.SQLiteConnection
    Private Shared mobjSQLConnection As SqlClient.SqlConnection
    Private Shared mlngConnectionUserId As Long
    Private Shared mlngSQLConnectionUserId As Long
    Private mobjColorInfoCollection As ColorInfoCollection
    Private mobjFormMasterCollection As FormMasterCollection
    Private mblnIS_LDB As Boolean
    Private Shared mstrAppPath As String = ""

    Public Sub New(ByVal plngUserId As Long, Optional ByVal pstrAppPath As String = "", Optional ByVal IsLDB As Boolean = False)
        mlngUserId = plngUserId
        ' An empty path keeps the Shared path set by an earlier instance.
        If pstrAppPath.Length > 0 Then mstrAppPath = pstrAppPath
        mblnIS_LDB = IsLDB
        If Not mblnIS_LDB Then
            If mobjConnection Is Nothing OrElse mlngConnectionUserId <> mlngUserId Then

                ' A user id of zero or less opens nothing. A first instance then passes a Nothing
                ' connection to GetInfo, and a later one keeps the previous user's connection.
                If mlngUserId > 0 Then
                    If Not mobjConnection Is Nothing Then mobjConnection.Close()
                    Call LocalDbUtility.OpenUserSpecificDatabase(mobjConnection, mlngUserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
                    mlngConnectionUserId = mlngUserId
                End If
            End If
        Else
            ' Here a non-positive user id never forces a switch. It reuses the current connection,
            ' whoever it was opened for, and only reopens it if it is not open.
            If mobjSQLConnection Is Nothing OrElse (mlngUserId > 0 AndAlso mlngSQLConnectionUserId <> mlngUserId) Then

                If mlngUserId > 0 Then
                    ' Another user's connection is let go unclosed, as closing it would reopen it.
                    mobjSQLConnection = Nothing
                    Call Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(mobjSQLConnection, mlngUserId, "UserScreenFields_Express", False, "")
                    mlngSQLConnectionUserId = mlngUserId
                End If
            ElseIf Not mobjSQLConnection Is Nothing Then
                If mobjSQLConnection.State <> ConnectionState.Open Then
                    mobjSQLConnection.Open()
                End If
            End If
            If Not mobjSQLConnection Is Nothing Then
                RemoveHandler mobjSQLConnection.StateChange, AddressOf Connection_StateChanged
                AddHandler mobjSQLConnection.StateChange, AddressOf Connection_StateChanged
            End If
        End If

        GetInfo()

    End Sub

    ''' <summary>
    ''' Runs on each state change of the Shared SQL connection. If the field has been cleared, it
    ''' opens the database again for this instance's user id. If the connection has closed, it
    ''' reopens it, so later calls do not hit a closed connection.
    ''' </summary>
    Private Sub Connection_StateChanged(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        If mobjSQLConnection Is Nothing Then
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(mobjSQLConnection, mlngUserId, "UserScreenFields_Express", False, "")
        Else
            If mobjSQLConnection.State = ConnectionState.Closed Then
                mobjSQLConnection.Open()
            End If
        End If

    End Sub


    Public Property ColorInfoCollection() As ColorInfoCollection
        Get
            Return mobjColorInfoCollection
        End Get
        Set(ByVal mobjColorInfoCollection As ColorInfoCollection)
            Me.mobjColorInfoCollection = mobjColorInfoCollection
        End Set

    End Property

    Public Property FormMasterCollection() As FormMasterCollection
        Get
            Return mobjFormMasterCollection
        End Get
        Set(ByVal mobjFormMasterCollection As FormMasterCollection)
            Me.mobjFormMasterCollection = mobjFormMasterCollection
        End Set

    End Property

    Public Function EditInfo() As Boolean
        If Not mblnIS_LDB Then
            ' After a successful write the collection is reread, so it holds the stored values. On
            ' failure the in-memory collection stays as it was and False is returned.
            If ColorInfo.EditInfo(mobjConnection, mobjColorInfoCollection) Then
                mobjColorInfoCollection = ColorInfo.GetColorInfo(mobjConnection)
                Return True
            End If
        Else
            If ColorInfo.EditInfo(mobjSQLConnection, mobjColorInfoCollection) Then
                mobjColorInfoCollection = ColorInfo.GetColorInfo(mobjSQLConnection)
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Writes one entry without refreshing the cached collection, so GetInfo(formName) can return
    ''' old values until the collection is reloaded.
    ''' </summary>
    Public Function EditInfo(ByVal pobjColorInfo As ColorInfo) As Boolean
        If Not mblnIS_LDB Then
            Return ColorInfo.EditInfo(mobjConnection, pobjColorInfo)
        Else
            Return ColorInfo.EditInfo(mobjSQLConnection, pobjColorInfo)
        End If

    End Function

    ''' <summary>
    ''' Returns Nothing when either collection is missing, the name is unknown, or its id is not
    ''' positive. For example, a form registered with id 7 yields the collection's GetInfo(7).
    ''' </summary>
    Public Function GetInfo(ByVal pstrFormName As String) As ColorInfoCollection

        If Not mobjColorInfoCollection Is Nothing AndAlso Not mobjFormMasterCollection Is Nothing Then

            Dim lngFormId As Integer
            If mobjFormMasterCollection.ContainsKey(pstrFormName) Then
                lngFormId = mobjFormMasterCollection.Item(pstrFormName).Id
            Else
                lngFormId = 0
            End If

            If lngFormId > 0 Then
                Return mobjColorInfoCollection.GetInfo(lngFormId)
            End If
        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' Reloads both collections from the backend that mblnIS_LDB selects. The constructor calls it
    ''' last, after the connection is set up.
    ''' </summary>
    Private Sub GetInfo()
        If Not mblnIS_LDB Then
            mobjColorInfoCollection = ColorInfo.GetColorInfo(mobjConnection)
            mobjFormMasterCollection = FormMaster.GetFormMasters(mobjConnection)
        Else
            mobjColorInfoCollection = ColorInfo.GetColorInfo(mobjSQLConnection)
            mobjFormMasterCollection = FormMaster.GetFormMasters(mobjSQLConnection)
        End If

    End Sub

    ''' <summary>
    ''' Unlike EditInfo(), this does not reread the collection after writing it.
    ''' </summary>
    Public Function SaveInfo() As Boolean
        If Not mblnIS_LDB Then
            Return ColorInfo.EditInfo(mobjConnection, mobjColorInfoCollection)
        Else
            Return ColorInfo.EditInfo(mobjSQLConnection, mobjColorInfoCollection)
        End If
    End Function
End Class
