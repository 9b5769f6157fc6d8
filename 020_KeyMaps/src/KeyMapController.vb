' Loads one user's key-map settings from a per-user copy of KeyMap.db and keeps them in memory for
' lookup. The constructor prepares the user's folder and database file, opens the connection and
' calls GetInfo. GetInfo loads the form, action, key-mapping and column-map collections, then
' derives two lookup tables from them. FormHash maps each form name to a table from key data to
' action. FormColumnHash maps an upper-cased form name to that form's column maps.
' SaveFormKeyMapping writes one mapping back without rebuilding the cached tables, and
' CloseAllDatabases closes the connection.
Imports System.IO

Public Class KeyMapController
    ''' <summary>
    ''' Names the per-user folder under the application's startup path, for example StartupPath\42
    ''' for user 42.
    ''' </summary>
    Private mlngUserID As Long

    Private mobjConnection As Finisar.SQLite.SQLiteConnection
    Private mobjFormMasterCollection As FormMasterCollection
    Private mobjActionMasterCollection As ActionMasterCollection
    Private mobjFormKeyMappingCollection As FormKeyMappingCollection
    Private mobjFormColumnMapCollection As FormColumnMapCollection
    ''' <summary>
    ''' Form name to a Hashtable of KeyData to ActionMaster, built by GetFormsHashTable.
    ''' </summary>
    Private mobjFormHash As Hashtable
    ''' <summary>
    ''' Upper-cased form name to a Hashtable of upper-cased common column name to FormColumnMap,
    ''' built by GetFormColumnHashTable.
    ''' </summary>
    Private mobjFormColumnHash As Hashtable

    ''' <summary>
    ''' On a user's first run, the template KeyMap.db beside the executable is copied into the
    ''' user's folder. Later runs reuse that copy and do not overwrite it. File.Copy throws if the
    ''' template is absent.
    ''' </summary>
    Public Sub New(ByVal plngUserID As Long)
        mlngUserID = plngUserID
        If Not Directory.Exists(Application.StartupPath & "\" & mlngUserID) Then
            Directory.CreateDirectory(Application.StartupPath & "\" & mlngUserID)
        End If
        If Not File.Exists(Application.StartupPath & "\" & mlngUserID & "\" & "KeyMap.db") Then
            File.Copy(Application.StartupPath & "\" & "KeyMap.db", Application.StartupPath & "\" & mlngUserID & "\" & "KeyMap.db")
        End If
        LocalDbUtility.OpenUserSpecificDatabase(mobjConnection, mlngUserID, "KeyMap", False)
        GetInfo()
    End Sub

    ''' <summary>
    ''' The two hash builders read the collections loaded just above, so they must run last.
    ''' </summary>
    Private Sub GetInfo()
        mobjFormMasterCollection = FormMaster.GetForms(mobjConnection)
        mobjActionMasterCollection = ActionMaster.GetActions(mobjConnection)
        mobjFormKeyMappingCollection = FormKeyMapping.GetFormKeyMapping(mobjConnection, 0, False)
        mobjFormColumnMapCollection = FormColumnMap.GetFormColumnMap(mobjConnection, 0)
        mobjFormHash = GetFormsHashTable()
        mobjFormColumnHash = GetFormColumnHashTable()
    End Sub

    ''' <summary>
    ''' Scans every mapping once for each form. A mapping is kept only when its ActionCode resolves
    ''' to an ActionMaster, and for a repeated KeyData the first mapping wins. For example, form ID
    ''' 3 with mappings (action 7, key 65) and (action 9, key 65) yields only 65 to action 7. Every
    ''' form gets an entry, even when its inner table is empty.
    ''' </summary>
    Private Function GetFormsHashTable() As Hashtable
        Dim objFormHash As New Hashtable

        For Each objForm As FormMaster In mobjFormMasterCollection.Values
            Dim objKeyActionHash As New Hashtable

            For Each objFormKeyMapping As FormKeyMapping In mobjFormKeyMappingCollection
                If objFormKeyMapping.FormID = objForm.ID Then
                    Dim objActionMaster As ActionMaster = mobjActionMasterCollection(objFormKeyMapping.ActionCode)
                    If objActionMaster Is Nothing = False Then
                        If objKeyActionHash.Contains(objFormKeyMapping.KeyData) = False Then
                            objKeyActionHash.Add(objFormKeyMapping.KeyData, objActionMaster)
                        End If
                    End If
                End If
            Next objFormKeyMapping

            objFormHash.Add(objForm.Name, objKeyActionHash)
        Next objForm
        Return objFormHash
    End Function

    Private Function GetFormColumnHashTable() As Hashtable
        'This function creates 2 level hast. One connction formName and Column name
        Dim objTempHash As Hashtable
        Dim objFormColumnHash As New Hashtable
        For Each objFormColumMap As FormColumnMap In mobjFormColumnMapCollection
            ' Every FormId must match a loaded form; otherwise objFormMaster is Nothing and the
            ' Name access throws.
            Dim objFormMaster As FormMaster = mobjFormMasterCollection(Integer.Parse(objFormColumMap.FormId.ToString()))
            objTempHash = objFormColumnHash.Item(objFormMaster.Name.ToUpper())
            If objTempHash Is Nothing Then
                objTempHash = New Hashtable
                objFormColumnHash.Add(objFormMaster.Name.ToUpper(), objTempHash)
            End If
            ' Hashtable.Add throws on a duplicate key, so each form may list a given column name
            ' only once, ignoring case.
            objTempHash.Add(objFormColumMap.CommonColumnName.ToUpper(), objFormColumMap)
        Next
        Return objFormColumnHash
    End Function

    ''' <summary>
    ''' Returns the controller's own collection object, so changes made by callers are seen by the
    ''' controller.
    ''' </summary>
    Public ReadOnly Property FormMasterCollection() As FormMasterCollection
        Get
            Return mobjFormMasterCollection
        End Get
    End Property

    Public ReadOnly Property ActionMasterCollection() As ActionMasterCollection
        Get
            Return mobjActionMasterCollection
        End Get
    End Property

    Public ReadOnly Property FormKeyMappingCollection() As FormKeyMappingCollection
        Get
            Return mobjFormKeyMappingCollection
        End Get
    End Property

    Public ReadOnly Property FormColumnMapCollection() As FormColumnMapCollection
        Get
            Return mobjFormColumnMapCollection
        End Get
    End Property

    Public ReadOnly Property FormColumnHash() As Hashtable
        Get
            Return mobjFormColumnHash
        End Get
    End Property

    Public ReadOnly Property FormHash() As Hashtable
        Get
            Return mobjFormHash
        End Get
    End Property

    ''' <summary>
    ''' Only mappings with a positive FormID are written. Any other FormID returns False without
    ''' touching the database.
    ''' </summary>
    Public Function SaveFormKeyMapping(ByVal pobjFormKeyMapping As FormKeyMapping) As Boolean
        If pobjFormKeyMapping.FormID > 0 Then
            Return FormKeyMapping.EditFormKeyMapping(mobjConnection, pobjFormKeyMapping)
        Else
        End If
    End Function

    ''' <summary>
    ''' The argument is trimmed and compared case-insensitively, so " Abc " matches a stored "ABC".
    ''' The stored name is not trimmed. Unlike FormHash, this returns the first matching mapping
    ''' even when its action is not loaded.
    ''' </summary>
    Public Function GetFormKeyCombination(ByVal pstrFormName As String, ByVal pintKeyData As Integer) As FormKeyMapping
        ' Read in all the form keymappings that exists for the given form name and return 
        Dim objFormKeyMapping As FormKeyMapping
        For Each objFormMaster As FormMaster In mobjFormMasterCollection.Values
            If objFormMaster.Name.ToString.ToUpper = pstrFormName.Trim.ToUpper Then
                For Each objFormKeyMapping In Me.FormKeyMappingCollection
                    If objFormKeyMapping.FormID = objFormMaster.ID Then
                        If objFormKeyMapping.KeyData = pintKeyData Then
                            Return objFormKeyMapping
                        End If
                    End If
                Next objFormKeyMapping
            End If
        Next objFormMaster
        Return Nothing
    End Function

    Public Sub CloseAllDatabases()
        ' Close out the databases
        Try
            mobjConnection.Close()
        Catch ex As Exception
            ' A failure to close is only written to debug output and is not raised to the caller.
            Debug.WriteLine("Error while closing Connection in KeyMapController.")
        End Try
    End Sub

End Class
