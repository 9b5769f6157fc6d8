''' <summary>
''' Keys FormMaster objects by form name in a hash table and adds a second indexer that finds a form
''' by ID by walking every entry. Add checks the name argument but stores the object under its own
''' Name, and silently skips names already present. Remove takes an ID, resolves it through the ID
''' indexer and then removes the entry by name. Name lookups use the Hashtable's default,
''' case-sensitive string keys, and both indexers return Nothing on a miss.
''' </summary>
Public Class FormMasterCollection
    Inherits Hashtable

    Public Sub Add(ByVal pstrFormName As String, ByVal pobjFormMaster As FormMaster)
        If Not MyBase.Contains(pstrFormName) Then
            MyBase.Add(pobjFormMaster.Name, pobjFormMaster)
        End If
    End Sub

    Public Overloads Sub Remove(ByVal pstrFormName As Integer)
        Dim objFormMaster As FormMaster = Me.FormMaster(pstrFormName)
        If objFormMaster IsNot Nothing Then
            MyBase.Remove(objFormMaster.Name)
        End If
    End Sub

    Public Overloads Function Contains(ByVal pstrFormName As String) As Boolean

        If MyBase.ContainsKey(pstrFormName) Then
            Return True
        Else
            Return False
        End If
    End Function

    Default Public ReadOnly Property FormMaster(ByVal pstrFormName As String) As FormMaster
        Get
            If MyBase.Contains(pstrFormName) Then
                Return MyBase.Item(pstrFormName)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Default Public ReadOnly Property FormMaster(ByVal pintFormID As Integer) As FormMaster
        Get
            If MyBase.Count > 0 Then
                Dim objEnum As IEnumerator = MyBase.GetEnumerator
                Dim objFormMaster As FormMaster
                While objEnum.MoveNext
                    objFormMaster = CType(objEnum.Current, DictionaryEntry).Value
                    If objFormMaster.ID = pintFormID Then
                        Return objFormMaster
                    End If
                End While
                Return Nothing
            Else
            End If

        End Get
    End Property

End Class
