''' <summary>
''' Describes one form by Id, name and description and loads every FormMaster table row through
''' SQLite or SQL Server overloads that differ only in provider types. Rows are keyed by Name in the
''' returned collection, and a later row whose name is already present is dropped, so the first row
''' for each name wins. The result is never Nothing: it is empty for a Nothing connection. Any
''' error, such as an Id that fails CInt, silently ends reading and keeps the rows gathered so far.
''' ToString returns the description.
''' </summary>
Public Class FormMaster
  Private mintId As Integer
  Private mstrName As String
  Private mstrDescription As String


  Public Property Id() As Integer
    Get
      Return mintId
    End Get
    Set(ByVal Value As Integer)
      mintId = Value
    End Set
  End Property

  Public Property Name() As String
    Get
      Return mstrName
    End Get
    Set(ByVal Value As String)
      mstrName = Value
    End Set
  End Property

  Public Property Description() As String
    Get
      Return mstrDescription
    End Get
    Set(ByVal Value As String)
      mstrDescription = Value
    End Set
  End Property

#Region "SQLite FormMaster"
  Public Shared Function GetFormMasters(ByVal pobjConnection As Finisar.SQLite.SQLiteConnection) As FormMasterCollection
    Dim lobjCommand As Finisar.SQLite.SQLiteCommand
    Dim lobjReader As Finisar.SQLite.SQLiteDataReader
    Dim lstrSQL As String
    Dim lobjFormMaster As FormMaster
    Dim lobjCollection As FormMasterCollection

    lobjCollection = New FormMasterCollection()
    If Not pobjConnection Is Nothing Then
      lstrSQL = ""
      Try
        lobjCommand = pobjConnection.CreateCommand()
        lstrSQL = "SELECT * FROM FormMaster "
        lobjCommand.CommandText = lstrSQL
        lobjReader = lobjCommand.ExecuteReader()
        If Not lobjReader Is Nothing Then
          Do While lobjReader.Read()
            lobjFormMaster = New FormMaster()
            SetFormMasterData(lobjReader, lobjFormMaster)
            If Not lobjCollection.ContainsKey(lobjFormMaster.Name) Then
              lobjCollection.Add(lobjFormMaster.Name, lobjFormMaster)
            End If

            lobjFormMaster = Nothing
          Loop
        End If
      Catch pobjException As Exception
      Finally
        If Not lobjCommand Is Nothing Then
          lobjCommand = Nothing
        End If
        If Not lobjReader Is Nothing Then
          Do While lobjReader.Read()
          Loop
          lobjReader.Close()
          lobjReader = Nothing
        End If
      End Try
    End If
    GetFormMasters = lobjCollection
  End Function
  Private Shared Sub SetFormMasterData(ByRef pobjSQLiteReader As Finisar.SQLite.SQLiteDataReader, ByRef pobjFormMaster As FormMaster)
    If pobjFormMaster Is Nothing Then pobjFormMaster = New FormMaster()
    pobjFormMaster.Id = CInt(LocalDbUtility.GetStringValue(pobjSQLiteReader("Id")))
    pobjFormMaster.Name = LocalDbUtility.GetStringValue(pobjSQLiteReader("Name"))
    pobjFormMaster.Description = LocalDbUtility.GetStringValue(pobjSQLiteReader("Description"))
  End Sub
#End Region

#Region "SQL Server FormMaster"
  Public Shared Function GetFormMasters(ByVal pobjConnection As System.Data.SqlClient.SqlConnection) As FormMasterCollection
    Dim lobjCommand As System.Data.SqlClient.SqlCommand
    Dim lobjReader As System.Data.SqlClient.SqlDataReader
    Dim lstrSQL As String
    Dim lobjFormMaster As FormMaster
    Dim lobjCollection As FormMasterCollection

    lobjCollection = New FormMasterCollection()
    If Not pobjConnection Is Nothing Then
      lstrSQL = ""
      Try
        lobjCommand = pobjConnection.CreateCommand()
        lstrSQL = "SELECT * FROM FormMaster "
        lobjCommand.CommandText = lstrSQL
        lobjReader = lobjCommand.ExecuteReader()
        If Not lobjReader Is Nothing Then
          Do While lobjReader.Read()
            lobjFormMaster = New FormMaster()
            SetFormMasterData(lobjReader, lobjFormMaster)
            If Not lobjCollection.ContainsKey(lobjFormMaster.Name) Then
              lobjCollection.Add(lobjFormMaster.Name, lobjFormMaster)
            End If

            lobjFormMaster = Nothing
          Loop
        End If
      Catch pobjException As Exception
      Finally
        If Not lobjCommand Is Nothing Then
          lobjCommand = Nothing
        End If
        If Not lobjReader Is Nothing Then
          Do While lobjReader.Read()
          Loop
          lobjReader.Close()
          lobjReader = Nothing
        End If
      End Try
    End If
    GetFormMasters = lobjCollection
  End Function
  Private Shared Sub SetFormMasterData(ByRef pobjSQLiteReader As System.Data.SqlClient.SqlDataReader, ByRef pobjFormMaster As FormMaster)
    If pobjFormMaster Is Nothing Then pobjFormMaster = New FormMaster()
    pobjFormMaster.Id = CInt(Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader("Id")))
    pobjFormMaster.Name = Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader("Name"))
    pobjFormMaster.Description = Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader("Description"))
  End Sub
#End Region

#Region "Functions"
  Overrides Function ToString() As String
    ToString = mstrDescription
  End Function
#End Region

End Class
