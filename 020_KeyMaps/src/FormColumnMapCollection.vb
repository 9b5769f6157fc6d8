' Reads form-to-column mappings from the FormColumnMap table, for all forms or for one form ID,
' and keeps them in a typed collection that can be searched and pruned by form ID or form name.
' GetFormColumnMap builds the query, reads each row into a new FormColumnMap through
' SetFormColumnMap and adds it to a fresh FormColumnMapCollection. Each map pairs a form with a
' CommonColumnName and an ActualColumnName taken from the row. Errors are shown in a message box,
' and the function then returns Nothing. The reader, if opened, is drained and closed in Finally.
Imports Finisar.SQLite
Imports System.Windows.Forms

Public Class FormColumnMapCollection
    Inherits CollectionBase

    ''' <summary>
    ''' Returns True when the map is added and False when it is already in the list.
    ''' </summary>
    Public Function Add(ByVal pobjFormColumnMap As FormColumnMap) As Boolean
        ' Contains uses reference equality since FormColumnMap does not override Equals, so a
        ' different object with identical values is still added and True is returned.
        If Not (List.Contains(pobjFormColumnMap)) Then
            ' CollectionBase's List.Add returns the zero-based index of the new item, so the
            ' result is True after a successful add.
            Return List.Add(pobjFormColumnMap) >= 0
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Removes only the first map whose FormId matches and returns True, so a form with several
    ''' column maps keeps the rest. Returns False when nothing matches, and an empty list also
    ''' yields False because the function ends without an explicit Return.
    ''' </summary>
    Public Function Remove(ByVal pintFormID As Integer) As Boolean
        If List.Count > 0 Then

            Dim objFormColumnMapTemp As FormColumnMap

            Dim intCount As Integer
            For intCount = 0 To List.Count - 1

                objFormColumnMapTemp = CType(List(intCount), FormColumnMap)
                If objFormColumnMapTemp.FormId = pintFormID Then
                    ' The immediate Return means the loop never goes on to index past the
                    ' shortened list.
                    List.Remove(objFormColumnMapTemp)
                    Return True
                End If
            Next
            Return False
        Else
        End If
    End Function


    ''' <summary>
    ''' Same first-match removal as the ID overload, compared by FormName instead. A miss or an
    ''' empty list falls through and returns the default False.
    ''' </summary>
    Public Function Remove(ByVal pstrFormName As String) As Boolean
        If List.Count > 0 Then
            Dim objFormColumnMapTemp As FormColumnMap
            Dim intCount As Integer
            For intCount = 0 To List.Count - 1
                objFormColumnMapTemp = CType(List(intCount), FormColumnMap)
                If objFormColumnMapTemp.FormName = pstrFormName Then
                    List.Remove(objFormColumnMapTemp)
                    Return True
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Returns the first map with this FormId in list order, or Nothing. A form can have several
    ''' rows, so later maps for the same form are not reachable through this property.
    ''' </summary>
    Default Public ReadOnly Property GetValues(ByVal pintFormID As Integer) As FormColumnMap
        Get
            For Each objFormColumnMapTemp As FormColumnMap In List
                If objFormColumnMapTemp.FormId = pintFormID Then
                    Return objFormColumnMapTemp
                End If
            Next
            Return Nothing
        End Get
    End Property
End Class


Public Class FormColumnMap

#Region "Declarations"
    Private mintFormId As Long
    Private mstrFormName As String
    Private mstrCommonColumnName As String
    Private mstrActualColumnName As String
#End Region

#Region "Declare string constants for Sql column names"
    ''' <summary>
    ''' Column names read from each FormColumnMap row; the form name comes from the Name column.
    ''' </summary>
    Private Shared FORM_ID As String = "FormId"
    Private Shared FORM_NAME As String = "Name"
    Private Shared COMMON_COLUMN_NAME As String = "CommonColumnName"
    Private Shared ACTUAL_COLUMN_NAME As String = "ActualColumnName"
#End Region

#Region "Property Declarations"
    Public Property FormId() As Long
        Get
            Return mintFormId
        End Get
        Set(ByVal Value As Long)
            mintFormId = Value
        End Set
    End Property
    Public Property FormName() As String
        Get
            Return mstrFormName
        End Get
        Set(ByVal Value As String)
            mstrFormName = Value
        End Set
    End Property
    Public Property CommonColumnName() As String
        Get
            Return mstrCommonColumnName
        End Get
        Set(ByVal Value As String)
            mstrCommonColumnName = Value
        End Set
    End Property
    Public Property ActualColumnName() As String
        Get
            Return mstrActualColumnName
        End Get
        Set(ByVal Value As String)
            mstrActualColumnName = Value
        End Set
    End Property

#End Region

#Region "Public Functions"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets the common columns mapped to all forms or to the given form
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetFormColumnMap(ByRef pobjConnection As SQLiteConnection, Optional ByVal pintFormId As Integer = 0) As FormColumnMapCollection
        If pobjConnection Is Nothing Then Return Nothing
        Dim objSQLiteReader As SQLiteDataReader
        Dim objFormColumnMapCollection As FormColumnMapCollection
        Dim mobjFormColumnMap As FormColumnMap
        Dim objCommand As SQLiteCommand

        Try
            objCommand = pobjConnection.CreateCommand()
            Dim strQuery As String = "SELECT * FROM FormColumnMap "
            ' Only a positive ID adds the filter. 0 (the default) or a negative value loads every
            ' row, while 12 gives SELECT * FROM FormColumnMap  WHERE FormId = 12.
            If pintFormId > 0 Then
                strQuery &= " WHERE FormId = " & pintFormId
            End If
            objCommand.CommandText = strQuery
            objSQLiteReader = objCommand.ExecuteReader
            If Not objSQLiteReader Is Nothing Then
                objFormColumnMapCollection = New FormColumnMapCollection
                Do While objSQLiteReader.Read
                    mobjFormColumnMap = New FormColumnMap
                    SetFormColumnMap(objSQLiteReader, mobjFormColumnMap)
                    objFormColumnMapCollection.Add(mobjFormColumnMap)
                Loop
            End If
            Return objFormColumnMapCollection
        Catch pobjException As Exception
            MessageBox.Show(pobjException.Message.ToString, "FormColumnMap", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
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
    ''' Fills the map from the current reader row, creating it when it is Nothing. FormId is
    ''' converted implicitly from the column value, and the text columns pass through
    ''' LocalDbUtility.GetStringValue.
    ''' </summary>
    Private Shared Sub SetFormColumnMap(ByRef pobjSQLiteReader As SQLiteDataReader, ByRef pobjFormColumnMap As FormColumnMap)
        If pobjFormColumnMap Is Nothing Then
            pobjFormColumnMap = New FormColumnMap
        End If
        pobjFormColumnMap.FormId = pobjSQLiteReader(FORM_ID)
        pobjFormColumnMap.FormName = LocalDbUtility.GetStringValue(pobjSQLiteReader(FORM_NAME))
        pobjFormColumnMap.CommonColumnName = LocalDbUtility.GetStringValue(pobjSQLiteReader(COMMON_COLUMN_NAME))
        pobjFormColumnMap.ActualColumnName = LocalDbUtility.GetStringValue(pobjSQLiteReader(ACTUAL_COLUMN_NAME))
    End Sub

#End Region
End Class
