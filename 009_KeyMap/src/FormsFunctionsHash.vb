' Loads keyboard-shortcut settings from SQLite into nested hashtables and defines the row classes
' that those tables are read into. GetHash builds a table from form name to a second table, which
' maps key data to an action, using FormMaster, FormKeyMappings and ActionMaster rows.
' GetFormColumnHash builds a table from upper-cased form name to a second table, which maps common
' column name to FormColumnMap. The row classes derive from ATable, which is a ListViewSubItem. A
' row can therefore sit in a list view, be edited through DisplayString, which flags it as
' changed, and be written back through SetValues.
Imports MySQLite
Public Class FormsFunctionsHash

    Private Shared mintUserId As Integer
    ''' <summary>
    ''' The setter also copies the value into SQLite.Database.UserId, so later database calls made
    ''' through that layer see the same user.
    ''' </summary>
    Public Shared Property UserId() As Integer
        Get
            Return mintUserId
        End Get
        Set(ByVal Value As Integer)
            mintUserId = Value
            SQLite.Database.UserId = mintUserId
        End Set
    End Property

    Public Shared Sub CloseAllDatabases()
        SQLite.Database.CloseAllDatabases()
    End Sub

    ''' <summary>
    ''' Returns form Name mapped to a table of CInt(KeyData) mapped to the ActionMaster for that
    ''' key. Only forms with at least one row in FormKeyMappings are loaded, through the subquery in
    ''' strSQL.
    ''' </summary>
    Public Shared Function GetHash(ByVal pintUserId As Integer) As System.Collections.Hashtable
        Dim theFormsHash As New System.Collections.Hashtable
        Dim strSQL As String = "SELECT * FROM [FormMaster] WHERE ID IN (SELECT DISTINCT(FORMID) FROM FormKeyMappings);"

        ' Each form's ID is appended to this text, giving for example "... and b.id = 7", so each
        ' result row joins one mapping with its action for that form.
        Dim strKeyMapSQL As String = "SELECT a.*,c.* FROM FormKeyMappings a " & _
                                     ",formmaster b,actionmaster c where b.id = a.formid and a.actioncode = c.actionid and b.id = "

        Dim theKeyMappingList As System.Collections.ArrayList
        Dim theForms As System.Collections.ArrayList
        Dim theKeyMapTypes As New System.Collections.ArrayList
        Dim theKeyMapping As FormKeyMappings
        Dim theAction As ActionMaster
        Dim theKeyMapHash As System.Collections.Hashtable

        ' Assigned through the property rather than the field, so the database layer receives the
        ' user id before any query below runs.
        UserId = pintUserId
        ' The type list asks GetValues to build a FormKeyMappings and an ActionMaster from each
        ' row; the loop below reads them as consecutive items in this order.
        theKeyMapTypes.Add(GetType(FormKeyMappings))
        theKeyMapTypes.Add(GetType(ActionMaster))

        theForms = SQLite.Database.GetValues(GetType(FormMaster), strSQL)

        Dim theFormMaster As FormMaster
        Dim lintCounter As Integer
        For Each theFormMaster In theForms
            theKeyMappingList = SQLite.Database.GetValues(theKeyMapTypes, strKeyMapSQL & theFormMaster.ID)
            theKeyMapHash = New System.Collections.Hashtable()

            'this hash will ensure that we do not insert the same keydata

            For lintCounter = 0 To theKeyMappingList.Count - 1
                ' Each pass takes two items: a mapping, then the action after it. The manual
                ' increment plus Next advance the counter by two, so four items are read as
                ' indexes 0,1 and then 2,3.
                theKeyMapping = theKeyMappingList(lintCounter)
                lintCounter += 1
                theAction = theKeyMappingList(lintCounter)
                ' Keys are stored as boxed Integer, so lookups must also use Integer values, since
                ' a boxed Long does not match. Repeated key data within one form keeps the first
                ' action read. CInt throws for KeyData outside the Integer range.
                If Not theKeyMapHash.Contains(CInt(theKeyMapping.KeyData)) Then
                    theKeyMapHash.Add(CInt(theKeyMapping.KeyData), theAction)
                End If

            Next

            ' A later form with the same Name is dropped together with its mappings, and the first
            ' form's table is kept.
            If Not theFormsHash.Contains(theFormMaster.Name) Then
                theFormsHash.Add(theFormMaster.Name, theKeyMapHash)
            End If

        Next
        Return theFormsHash

    End Function

    ''' <summary>
    ''' Groups rows of vwFormColumnMap by form name, trimmed and upper-cased, so "Orders " and
    ''' "ORDERS" share one inner table keyed by CommonColumnName.
    ''' </summary>
    Public Shared Function GetFormColumnHash() As System.Collections.Hashtable
        Dim dataReader As Finisar.SQLite.SQLiteDataReader
        Dim theFormColumnMapHash As System.Collections.Hashtable
        Dim theColumnHash As Hashtable
        Dim theFormColumnMap As KeyMaps.FormColumnMap

        Try
            Dim db As SQLite.Database = SQLite.Database.GetDB("KeyMap")
            dataReader = db.SelectDataReader("SELECT * FROM vwFormColumnMap")
            If Not dataReader Is Nothing Then
                theFormColumnMapHash = New Hashtable
                While dataReader.Read()
                    theFormColumnMap = New KeyMaps.FormColumnMap
                    ' FormId is converted through CStr and then CLng; a null value makes CStr
                    ' throw, which ends in the Catch with Nothing returned.
                    theFormColumnMap.FormId = CLng(CStr(dataReader("FormId")))
                    theFormColumnMap.FormName = dataReader("FormName")
                    theFormColumnMap.CommonColumnName = dataReader("CommonColumnName")
                    theFormColumnMap.ActualColumnName = dataReader("ActualColumnName")
                    If theFormColumnMapHash.Contains(theFormColumnMap.FormName.Trim.ToUpper) Then
                        theColumnHash = CType(theFormColumnMapHash(theFormColumnMap.FormName.Trim.ToUpper), System.Collections.Hashtable)
                        ' Hashtable.Add throws on a repeated CommonColumnName within one form.
                        ' The Catch below then ends the loop and Nothing is returned.
                        theColumnHash.Add(theFormColumnMap.CommonColumnName, theFormColumnMap)
                    Else
                        theColumnHash = New Hashtable
                        theColumnHash.Add(theFormColumnMap.CommonColumnName, theFormColumnMap)
                        theFormColumnMapHash.Add(theFormColumnMap.FormName.Trim.ToUpper, theColumnHash)
                    End If
                    ' Both are cleared at the end of each row, so the next row creates its own map
                    ' and fetches or creates its own inner table.
                    theFormColumnMap = Nothing
                    theColumnHash = Nothing
                End While
                ' Callers get Nothing rather than an empty table when there are no rows. They
                ' also get Nothing when the reader is Nothing or an error occurs.
                If theFormColumnMapHash.Count = 0 Then theFormColumnMapHash = Nothing
            End If
        Catch ex As Exception
            ' Errors only reach debug output. The caller then receives Nothing.
            Debug.WriteLine("Error in KeyMap.Classes.GetFormColumnHash : " & ex.Message)
            theFormColumnMapHash = Nothing
        Finally
            ' Reads through any rows still unread, for example after an exception left the loop
            ' early, and then closes the reader.
            If Not dataReader Is Nothing Then
                While dataReader.Read()
                End While
                dataReader.Close()
                dataReader = Nothing
            End If
        End Try
        Return theFormColumnMapHash
    End Function
End Class

Public Class Classes

    ''' <summary>
    ''' Shared cache of name to Type for the three row classes. It is filled lazily, and the same
    ''' instance is returned on every call, so callers that change it affect later callers.
    ''' </summary>
    Private Shared ClassesTypeHash As New System.Collections.Hashtable

    Public Shared Function GetAllClasses() As System.Collections.Hashtable
        If Not ClassesTypeHash.Contains("FormMaster") Then
            ClassesTypeHash.Add("FormMaster", GetType(FormMaster))
        End If

        If Not ClassesTypeHash.Contains("ActionMaster") Then
            ClassesTypeHash.Add("ActionMaster", GetType(ActionMaster))
        End If

        If Not ClassesTypeHash.Contains("FormKeyMappings") Then
            ClassesTypeHash.Add("FormKeyMappings", GetType(FormKeyMappings))
        End If

        Return ClassesTypeHash
    End Function
End Class

Public Class FormMaster
    Inherits KeyMap.ATable

    Private mintID As Long
    <SQLite.Database.Table.Field.Index(True, True, True)> Public Property ID() As Long
        Get
            Return mintID
        End Get
        Set(ByVal Value As Long)
            mintID = Value
        End Set
    End Property

    Private mstrDescription As String
    <SQLite.Database.Table.Field.Index(True, False, False)> Public Property Description() As String
        Get
            Return mstrDescription
        End Get
        Set(ByVal Value As String)
            mstrDescription = Value
        End Set
    End Property

    Private mstrName As String
    <SQLite.Database.Table.Field.Index(True, False, False)> Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(ByVal Value As String)
            mstrName = Value
        End Set
    End Property

    ''' <summary>
    ''' Also copies Description into the sub-item Text, so a list view shows the description.
    ''' </summary>
    Public Overrides Function ToString() As String
        MyBase.Text = mstrDescription
        Return mstrDescription
    End Function

    ''' <summary>
    ''' Called with edited text: updates the shown Text and Description together, leaves Name
    ''' unchanged, and marks the row as changed.
    ''' </summary>
    Public Overrides Sub DisplayString(ByVal pstrValue As String)
        MyBase.Text = pstrValue
        mstrDescription = pstrValue
        mblnIsUpdate = True
    End Sub
End Class

Public Class ActionMaster
    Inherits ATable
    Implements GUI.IAction

    Private mintActionId As Long
    ''' <summary>
    ''' ActionId, Name and FunctionName implement GUI.IAction, so the ActionMaster values stored by
    ''' GetHash can be used through that interface.
    ''' </summary>
    Public Property ActionId() As Long Implements GUI.IAction.ActionId
        Get
            Return mintActionId
        End Get
        Set(ByVal Value As Long)
            mintActionId = Value
        End Set
    End Property

    Private mstrName As String
    Public Property Name() As String Implements GUI.IAction.Name
        Get
            Return mstrName
        End Get
        Set(ByVal Value As String)
            mstrName = Value
        End Set
    End Property

    Private mstrFunctionName As String
    Public Property FunctionName() As String Implements GUI.IAction.FunctionName
        Get
            Return mstrFunctionName
        End Get
        Set(ByVal Value As String)
            mstrFunctionName = Value
        End Set
    End Property

    Private mintMenuId As Long
    <SQLite.Database.Table.Field.Index(True, False, False)> Public Property MenuId() As Long
        Get
            Return mintMenuId
        End Get
        Set(ByVal Value As Long)
            mintMenuId = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        MyBase.Text = mstrName
        Return mstrName
    End Function

    ''' <summary>
    ''' Here an edit replaces Name, the same value ToString shows.
    ''' </summary>
    Public Overrides Sub DisplayString(ByVal pstrValue As String)
        MyBase.Text = pstrValue
        mstrName = pstrValue
        mblnIsUpdate = True
    End Sub
End Class

Public Class FormKeyMappings
    Inherits KeyMap.ATable

    Private mintFormId As Long
    ''' <summary>
    ''' FormId and ActionCode are the columns that GetHash's join matches against FormMaster.ID and
    ''' ActionMaster.ActionId.
    ''' </summary>
    <SQLite.Database.Table.Field.Index(True, True, False)> Public Property FormId() As Long
        Get
            Return mintFormId
        End Get
        Set(ByVal Value As Long)
            mintFormId = Value
        End Set
    End Property

    Private mintActionCode As Long
    <SQLite.Database.Table.Field.Index(True, True, False)> Public Property ActionCode() As Long
        Get
            Return mintActionCode
        End Get
        Set(ByVal Value As Long)
            mintActionCode = Value
        End Set
    End Property

    Private mstrKeyCode As String
    <SQLite.Database.Table.Field.Index(True, False, False)> Public Property KeyCode() As String
        Get
            Return mstrKeyCode
        End Get
        Set(ByVal Value As String)
            mstrKeyCode = Value
        End Set
    End Property

    Private mintKeyData As Long
    ''' <summary>
    ''' KeyData is the numeric value that GetHash converts with CInt and uses as the lookup key,
    ''' while KeyCode is the text shown and edited.
    ''' </summary>
    <SQLite.Database.Table.Field.Index(True, False, False)> Public Property KeyData() As Long
        Get
            Return mintKeyData
        End Get
        Set(ByVal Value As Long)
            mintKeyData = Value
        End Set
    End Property

    Private mintKey As Long
    Public Overrides Function ToString() As String
        MyBase.Text = mstrKeyCode
        Return mstrKeyCode
    End Function

    Public Overrides Sub DisplayString(ByVal pstrValue As String)
        mstrKeyCode = pstrValue
        MyBase.Text = mstrKeyCode
        mblnIsUpdate = True
    End Sub
End Class

''' <summary>
''' Base for row classes. Deriving from ListViewSubItem lets a row object be placed in a list view
''' directly, and mblnIsUpdate records whether DisplayString has changed it.
''' </summary>
Public MustInherit Class ATable
    Inherits System.Windows.Forms.ListViewItem.ListViewSubItem

    Protected mblnIsUpdate As Boolean = False

    Public MustOverride Overloads Sub DisplayString(ByVal pstrValue As String)

    ''' <summary>
    ''' Writes this object through UpdateTable on the KeyMap database. A positive count means
    ''' success; zero or less shows an error box and returns False.
    ''' </summary>
    Public Function SetValues() As Boolean
        Dim intCount As Integer
        Dim theAssembly As System.Reflection.Assembly
        Dim theDB As SQLite.Database
        theAssembly = System.Reflection.Assembly.GetAssembly(Me.GetType)
        theDB = SQLite.Database.GetDB("KeyMap")
        intCount = theDB.UpdateTable(Me)
        If intCount <= 0 Then
            MessageBox.Show("Records is not saved", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Return intCount > 0
    End Function

    ''' <summary>
    ''' Exposes the flag that DisplayString sets; no code here clears it after a save.
    ''' </summary>
    Public ReadOnly Property IsUpdate() As String
        Get
            Return mblnIsUpdate
        End Get
    End Property
End Class
