' Loads every row of the ActionMaster table into ActionMaster objects and keeps them in a typed
' collection searched by action ID. GetActions opens a reader on the given connection and builds
' one ActionMaster per row through SetActionMaster, which copies the ActionId, Name and
' FunctionName columns. Each object is then added to a new ActionMasterCollection. Any error is
' shown in a message box, and the function then returns Nothing. When a reader was opened, the
' Finally block drains and closes it.
Imports Finisar.SQLite
Imports System.Windows.Forms

Public Class ActionMasterCollection
    Inherits CollectionBase
    Sub Add(ByVal pobjActionMaster As ActionMaster)
        ' Contains compares references because ActionMaster does not override Equals, so two
        ' separate objects with the same ActionID are both kept; only re-adding the same instance
        ' is ignored.
        If Not (List.Contains(pobjActionMaster)) Then
            List.Add(pobjActionMaster)
        End If
    End Sub

    Sub Remove(ByVal pintKey As Integer)
        ' The entry is found through the default property, so only the first object with this
        ' ActionID is removed, and an unknown ID does nothing.
        Dim objActionMasterRemove As ActionMaster = Me.ActionMaster(pintKey)
        If Not objActionMasterRemove Is Nothing Then
            List.Remove(objActionMasterRemove)
        End If
    End Sub

    Default Public ReadOnly Property ActionMaster(ByVal pintActionID As Integer) As ActionMaster
        Get
            ' Linear scan in list order: with IDs 3, 7, 7 stored, looking up 7 returns the object
            ' at position 1. An empty list falls through the Get and, like no match, yields
            ' Nothing.
            If List.Count > 0 Then
                Dim objActionMasterTemp As ActionMaster
                Dim intCount As Integer
                For intCount = 0 To List.Count - 1
                    objActionMasterTemp = CType(List(intCount), ActionMaster)
                    If objActionMasterTemp.ActionID = pintActionID Then
                        Return objActionMasterTemp
                    End If
                Next
                Return Nothing
            Else
            End If
        End Get
    End Property
End Class 'End of ActionMasterCollection


Public Class ActionMaster

#Region "Declarations"
    Private mintActionID As Long
    Private mstrActionName As String
    Private mstrFunctionName As String

#End Region

#Region "Shareable Declarations"
    ''' <summary>
    ''' Column names in the ActionMaster table that SetActionMaster reads from each row.
    ''' </summary>
    Private Shared ACTION_ID As String = "ActionId"
    Private Shared ACTION_NAME As String = "Name"
    Private Shared FUNCTION_NAME As String = "FunctionName"
#End Region

#Region "Property Declarations"
    Public Property ActionID() As Long
        Get
            Return mintActionID
        End Get
        Set(ByVal Value As Long)
            mintActionID = Value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return mstrActionName
        End Get
        Set(ByVal Value As String)
            mstrActionName = Value
        End Set
    End Property
    Public Property FunctionName() As String
        Get
            Return mstrFunctionName
        End Get
        Set(ByVal Value As String)
            mstrFunctionName = Value
        End Set
    End Property

#End Region

#Region "Public Functions"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets the actions stored in the db
    ''' </summary>
    ''' <returns> Returns a reference to action collection </returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetActions(ByRef pobjConnection As SQLiteConnection) As ActionMasterCollection
        If pobjConnection Is Nothing Then Return Nothing
        Dim objSQLiteReader As SQLiteDataReader
        Dim objActionMasterCollection As ActionMasterCollection
        Dim mobjActionMaster As ActionMaster
        Dim objCommand As SQLiteCommand

        Try
            objCommand = pobjConnection.CreateCommand()
            Dim strQuery As String = "Select * from ActionMaster"
            objCommand.CommandText = strQuery
            objSQLiteReader = objCommand.ExecuteReader
            If Not objSQLiteReader Is Nothing Then
                objActionMasterCollection = New ActionMasterCollection
                Do While objSQLiteReader.Read
                    mobjActionMaster = New ActionMaster
                    SetActionMaster(objSQLiteReader, mobjActionMaster)
                    objActionMasterCollection.Add(mobjActionMaster)
                Loop
            End If
            Return objActionMasterCollection
        Catch pobjException As Exception
            MessageBox.Show(pobjException.Message.ToString, "ActionMaster", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Any rows left unread, as after an exception inside the loop, are read through before
            ' the reader is closed.
            If Not objSQLiteReader Is Nothing Then
                Do While objSQLiteReader.Read
                Loop
            End If
            objCommand = Nothing
            If Not objSQLiteReader Is Nothing Then objSQLiteReader.Close()
            objSQLiteReader = Nothing
        End Try
    End Function

#End Region

#Region "Private Functions"
    ''' <summary>
    ''' ByRef lets a Nothing target be replaced with a new ActionMaster that the caller then sees.
    ''' The ActionId value is converted to Long implicitly, while the text columns pass through
    ''' LocalDbUtility.GetStringValue.
    ''' </summary>
    Private Shared Sub SetActionMaster(ByRef pobjSQLiteReader As SQLiteDataReader, ByRef pobjActionMaster As ActionMaster)
        If pobjActionMaster Is Nothing Then
            pobjActionMaster = New ActionMaster
        End If
        pobjActionMaster.ActionID = pobjSQLiteReader(ACTION_ID)
        pobjActionMaster.Name = LocalDbUtility.GetStringValue(pobjSQLiteReader(ACTION_NAME))
        pobjActionMaster.FunctionName = LocalDbUtility.GetStringValue(pobjSQLiteReader(FUNCTION_NAME))
    End Sub

#End Region
End Class 'End of ActionMaster
