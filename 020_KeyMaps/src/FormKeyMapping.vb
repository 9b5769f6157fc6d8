' Holds one row of the FormKeyMappings table, tying a form and an action code to a key, a menu ID
' and Show and Modifiable flags, and moves those rows to and from the database. GetFormKeyMapping
' loads the rows for one form or all forms into a FormKeyMappingCollection, and
' GetFormKeyMappingFromMenuId loads the row for a menu ID. Both fill their objects through
' SetFormKeyMappings. EditFormKeyMapping writes an object back by laying out column names and
' values in arrays indexed by the KeyMapping enum and passing them to
' LocalDbUtility.GetUpdateQuery. Unless all rows are requested, loading keeps only rows whose Show
' column reads TRUE in any letter case.
Imports Finisar.SQLite
Imports System.Windows.Forms

Public Class FormKeyMapping
#Region "Fields"
    Private mintFormID As Integer
    Private mintActionCode As Integer
    Private mstrKeyCode As String
    Private mintKeyData As Integer
    Private mblnIsModifiable As Boolean
    Private mintMenuId As String
    Private mblnShow As Boolean
    Private mstrActionName As String
#End Region

    Private Shared FORM_ID As String = "FormID"
    Private Shared ACTION_CODE As String = "ActionCode"
    Private Shared KEY_CODE As String = "KeyCode"
    Private Shared KEY_DATA As String = "KeyData"
    Private Shared IS_MODIFIABLE As String = "Modifiable"
    Private Shared MENU_ID As String = "MenuID"
    Private Shared SHOW_VALUE As String = "Show"

    ''' <summary>
    ''' Array positions for the table columns, starting at 1 so that FormID=1 through Show=7. SIZE
    ''' equals Show, so arrays declared with SIZE have indexes 0 to 7, and slot 0 is left unused.
    ''' </summary>
    Public Enum KeyMapping
        FormID = 1
        ActionCode
        KeyCode
        KeyData
        Modifiable
        MenuId
        Show
        SIZE = Show

    End Enum

    ''' <summary>
    ''' SetFormKeyMappings does not fill ActionName, so this returns Nothing unless a caller has
    ''' assigned it.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return mstrActionName
    End Function


#Region "Properties"
    Public Property FormID() As Integer
        Get
            Return mintFormID
        End Get
        Set(ByVal Value As Integer)
            mintFormID = Value
        End Set
    End Property
    Public Property ActionCode() As Integer
        Get
            Return mintActionCode
        End Get
        Set(ByVal Value As Integer)
            mintActionCode = Value
        End Set
    End Property
    Public Property KeyCode() As String
        Get
            Return mstrKeyCode
        End Get
        Set(ByVal Value As String)
            mstrKeyCode = Value
        End Set
    End Property
    Public Property KeyData() As Integer
        Get
            Return mintKeyData
        End Get
        Set(ByVal Value As Integer)
            mintKeyData = Value
        End Set
    End Property
    Public Property IsModifiable() As Boolean
        Get
            Return mblnIsModifiable
        End Get
        Set(ByVal Value As Boolean)
            mblnIsModifiable = Value
        End Set
    End Property
    Public Property MenuID() As Integer
        Get
            Return mintMenuId
        End Get
        Set(ByVal Value As Integer)
            mintMenuId = Value
        End Set
    End Property
    Public Property Show() As Boolean
        Get
            Return mblnShow
        End Get
        Set(ByVal Value As Boolean)
            mblnShow = Value
        End Set
    End Property
    Public Property ActionName() As String
        Get
            Return mstrActionName
        End Get
        Set(ByVal Value As String)
            mstrActionName = Value
        End Set
    End Property
#End Region

#Region "Public Functions"
    ''' <summary>
    ''' Returns False for a missing connection or mapping and when any step throws. True only means
    ''' the update ran without an exception, since the affected-row count from ExecuteNonQuery is
    ''' not checked.
    ''' </summary>
    Public Shared Function EditFormKeyMapping(ByRef pobjConnection As SQLiteConnection, ByRef pobjFormKeyMapping As FormKeyMapping) As Boolean
        If pobjConnection Is Nothing OrElse pobjFormKeyMapping Is Nothing Then Return False

        Dim arrColumnNames(KeyMapping.SIZE) As String
        Dim strEditQry As String
        Dim arrColumnValues(KeyMapping.SIZE) As String
        ' FormID and ActionCode are the enum indexes passed to GetUpdateQuery as primary columns.
        Dim arrPrimaryColumns() As Integer = {KeyMapping.FormID, KeyMapping.ActionCode}
        Dim objSQLCommand As SQLiteCommand = pobjConnection.CreateCommand()
        Try
            arrColumnNames(KeyMapping.FormID) = FORM_ID
            arrColumnNames(KeyMapping.ActionCode) = ACTION_CODE
            arrColumnNames(KeyMapping.KeyCode) = KEY_CODE
            arrColumnNames(KeyMapping.KeyData) = KEY_DATA
            arrColumnNames(KeyMapping.Modifiable) = IS_MODIFIABLE
            arrColumnNames(KeyMapping.MenuId) = MENU_ID
            arrColumnNames(KeyMapping.Show) = SHOW_VALUE

            ' Numeric values are converted to strings implicitly by the String array, while the
            ' text and Boolean values go through LocalDbUtility.GetSQLStringValue1.
            arrColumnValues(KeyMapping.FormID) = pobjFormKeyMapping.FormID
            arrColumnValues(KeyMapping.ActionCode) = pobjFormKeyMapping.ActionCode
            arrColumnValues(KeyMapping.KeyCode) = LocalDbUtility.GetSQLStringValue1(pobjFormKeyMapping.KeyCode)
            arrColumnValues(KeyMapping.KeyData) = pobjFormKeyMapping.KeyData
            arrColumnValues(KeyMapping.Modifiable) = LocalDbUtility.GetSQLStringValue1(pobjFormKeyMapping.IsModifiable)
            arrColumnValues(KeyMapping.MenuId) = pobjFormKeyMapping.MenuID
            arrColumnValues(KeyMapping.Show) = LocalDbUtility.GetSQLStringValue1(pobjFormKeyMapping.Show)

            ' The table name and SIZE (7), the highest index filled in both arrays, are passed
            ' along with the arrays.
            strEditQry = LocalDbUtility.GetUpdateQuery("FormKeyMappings", arrColumnNames, arrColumnValues, arrPrimaryColumns, KeyMapping.SIZE)
            objSQLCommand.CommandText = strEditQry
            objSQLCommand.ExecuteNonQuery()
            Return True
        Catch pobjException As Exception
            Return False
        Finally
            If Not objSQLCommand Is Nothing Then
                objSQLCommand = Nothing
            End If
        End Try
    End Function

    Public Shared Function GetFormKeyMapping(ByRef pobjConnection As SQLiteConnection, Optional ByVal pintFormID As Integer = 0, Optional ByVal pblnShowAll As Boolean = False) As FormKeyMappingCollection
        If pobjConnection Is Nothing Then Return Nothing
        Dim objSQLiteReader As SQLiteDataReader
        Dim objFormKeyMappingCollection As FormKeyMappingCollection
        Dim objFormKeyMapping As FormKeyMapping
        Dim strWhereClause As String = ""
        Dim objCommand As SQLiteCommand
        Try
            objCommand = pobjConnection.CreateCommand()
            Dim strQuery As String = "SELECT * FROM FormKeyMappings "
            ' Worked example: with pblnShowAll False and pintFormID 5, the query ends in WHERE
            ' Upper(Show) = 'TRUE'  AND FormId  = 5. With True and 5 it ends in WHERE FormId = 5,
            ' and with True and 0 no WHERE clause is added.
            If pblnShowAll = False Then
                strWhereClause = " WHERE Upper(Show) = 'TRUE' "
            End If
            If pintFormID > 0 Then
                If strWhereClause.Length > 0 Then
                    strWhereClause = strWhereClause & " AND FormId  = " & pintFormID
                Else
                    strWhereClause = " WHERE FormId = " & pintFormID
                End If
            End If
            strQuery &= " " & strWhereClause
            objCommand.CommandText = strQuery
            objSQLiteReader = objCommand.ExecuteReader
            If Not objSQLiteReader Is Nothing Then
                objFormKeyMappingCollection = New FormKeyMappingCollection
                Do While objSQLiteReader.Read
                    objFormKeyMapping = New FormKeyMapping
                    SetFormKeyMappings(objSQLiteReader, objFormKeyMapping)
                    objFormKeyMappingCollection.Add(objFormKeyMapping)
                Loop
            End If
            Return objFormKeyMappingCollection
        Catch pobjException As Exception
            MessageBox.Show(pobjException.Message.ToString, "FormKeyMapping Collection", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Rows not yet read, as after a failure inside the loop, are read through before
            ' Close.
            If Not objSQLiteReader Is Nothing Then
                Do While objSQLiteReader.Read
                Loop
            End If
            objCommand = Nothing
            If Not objSQLiteReader Is Nothing Then objSQLiteReader.Close()
            objSQLiteReader = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Each matching row replaces the previous object, so when several rows share the menu ID the
    ''' last one read is returned. No rows, a missing connection or an exception give Nothing.
    ''' </summary>
    Public Shared Function GetFormKeyMappingFromMenuId(ByRef pobjConnection As SQLiteConnection, ByVal pintMenuID As Integer, Optional ByVal pblnShowAll As Boolean = False) As FormKeyMapping
        Dim objSQLiteReader As SQLiteDataReader
        Dim objFormKeyMapping As FormKeyMapping
        Try
            If Not pobjConnection Is Nothing Then
                Dim objCommand As SQLiteCommand = pobjConnection.CreateCommand()
                Dim strQuery As String = "Select * from FormKeyMappings where MenuId =" & pintMenuID
                'Add the check for the already deleted menu records to avoid it being saved in the user's permission file
                If pblnShowAll = False Then
                    strQuery = strQuery & " and Upper(Show) = 'TRUE'"
                End If
                objCommand.CommandText = strQuery
                objSQLiteReader = objCommand.ExecuteReader
                If Not objSQLiteReader Is Nothing Then
                    Do While objSQLiteReader.Read
                        objFormKeyMapping = New FormKeyMapping
                        SetFormKeyMappings(objSQLiteReader, objFormKeyMapping)
                    Loop
                End If
            End If
            Return objFormKeyMapping
        Catch pobjException As Exception
            MessageBox.Show(pobjException.Message.ToString, "FormKeyMapping Collection", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The reader is closed here on both the success and the error paths.
            If Not objSQLiteReader Is Nothing Then objSQLiteReader.Close()
        End Try
    End Function

    ''' <summary>
    ''' Public and ByRef, so callers can pass Nothing and get back a new object. FormID, ActionCode,
    ''' KeyData and MenuID are converted from the column values with no DBNull check, so a null in
    ''' those columns raises an exception to the caller.
    ''' </summary>
    Public Shared Sub SetFormKeyMappings(ByRef pobjSQLiteReader As SQLiteDataReader, ByRef pobjFormKeyMapping As FormKeyMapping)
        If pobjFormKeyMapping Is Nothing Then
            pobjFormKeyMapping = New FormKeyMapping
        End If
        pobjFormKeyMapping.FormID = pobjSQLiteReader(FORM_ID)
        pobjFormKeyMapping.ActionCode = pobjSQLiteReader(ACTION_CODE)
        pobjFormKeyMapping.KeyCode = LocalDbUtility.GetStringValue(pobjSQLiteReader(KEY_CODE))
        pobjFormKeyMapping.KeyData = pobjSQLiteReader(KEY_DATA)
        Try
            ' Boolean.Parse accepts True or False in any letter case, with surrounding spaces. A
            ' null leaves the flag unchanged, and any other text is swallowed by the Catch and
            ' also leaves it unchanged (False on a new object).
            If Not pobjSQLiteReader(IS_MODIFIABLE) Is DBNull.Value Then
                pobjFormKeyMapping.IsModifiable = Boolean.Parse(pobjSQLiteReader(IS_MODIFIABLE))
            End If
        Catch pobjException As Exception
            'not a valid boolean value
        End Try
        pobjFormKeyMapping.MenuID = pobjSQLiteReader(MENU_ID)
        Try
            ' Same rule as the Modifiable flag: only parsable True or False text changes Show.
            If Not pobjSQLiteReader(SHOW_VALUE) Is DBNull.Value Then
                pobjFormKeyMapping.Show = Boolean.Parse(pobjSQLiteReader(SHOW_VALUE))
            End If
        Catch pobjException As Exception
            'not a valid boolean value
        End Try
    End Sub
#End Region

End Class
