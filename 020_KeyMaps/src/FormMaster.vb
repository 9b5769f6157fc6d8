' Loads the FormMaster table through an open SQLite connection into a FormMasterCollection of form
' records, each holding an ID, a Name and a Description. GetForms runs the query and creates one
' FormMaster per row. SetFormMaster fills each one using the column names held in the shared
' fields, and GetForms then adds it under its Name. ToString returns the Description, so a
' FormMaster placed in a list control displays that text.
Option Strict On

Imports Finisar.SQLite

Public Class FormMaster
    ''' <summary>
    ''' Column names read by SetFormMaster; they must match the FormMaster table's columns exactly
    ''' or the reader lookup fails.
    ''' </summary>
    Private Shared FORM_ID As String = "Id"
    Private Shared FORM_NAME As String = "Name"
    Private Shared FORM_DESCRIPTION As String = "Description"

    Private mintId As Integer
    Private mstrDescription As String
    Private mstrName As String

    Public Property ID() As Integer
        Get
            Return mintId
        End Get
        Set(ByVal Value As Integer)
            mintId = Value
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

    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(ByVal Value As String)
            mstrName = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return mstrDescription
    End Function

    ''' <summary>
    ''' Returns Nothing when the connection is Nothing or when the query throws. Because the
    ''' collection keys on Name and skips names it already holds, a second row with the same Name is
    ''' dropped and the first row read is kept.
    ''' </summary>
    Public Shared Function GetForms(ByRef pobjConnection As SQLiteConnection) As FormMasterCollection
        If pobjConnection Is Nothing = False Then
            Dim objCommand As SQLiteCommand
            Dim objReader As SQLiteDataReader
            Try
                ' Set the command object and reader object.
                objCommand = pobjConnection.CreateCommand()
                Dim strSQL As String
                strSQL = "Select * from FormMaster"
                objCommand.CommandText = strSQL
                objReader = objCommand.ExecuteReader()
                If (Not objReader Is Nothing) Then
                    Dim objFormMasterCollection As New FormMasterCollection
                    While objReader.Read()
                        Dim objFormMaster As New FormMaster
                        SetFormMaster(objReader, objFormMaster)
                        objFormMasterCollection.Add(objFormMaster.Name, objFormMaster)
                    End While
                    Return objFormMasterCollection
                End If
            Catch ex As Exception
                ' After the message is shown, the function ends without a return value, so the
                ' caller receives Nothing instead of a partial collection.
                MessageBox.Show(ex.Message.ToString, "Form Master", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                objCommand = Nothing
                ' Any rows left unread are consumed before the reader is closed.
                If Not objReader Is Nothing Then
                    While objReader.Read()
                    End While
                    objReader.Close()
                    objReader = Nothing
                End If
            End Try
        End If
    End Function

    ''' <summary>
    ''' ByRef lets a Nothing argument be replaced with a new instance. Id and Name are converted
    ''' directly, so a NULL in either column makes CInt or CStr throw. Description is instead passed
    ''' through LocalDbUtility.GetStringValue.
    ''' </summary>
    Private Shared Sub SetFormMaster(ByRef pobjSQLiteReader As SQLiteDataReader, ByRef pobjFormMaster As FormMaster)
        ' Set up the form info from the given Data Reader and Form Master object reference.
        If pobjFormMaster Is Nothing Then
            pobjFormMaster = New FormMaster
        End If
        pobjFormMaster.ID = CInt(pobjSQLiteReader(FORM_ID))
        pobjFormMaster.Name = CStr(pobjSQLiteReader(FORM_NAME))
        pobjFormMaster.Description = LocalDbUtility.GetStringValue(pobjSQLiteReader(FORM_DESCRIPTION))
    End Sub

End Class
