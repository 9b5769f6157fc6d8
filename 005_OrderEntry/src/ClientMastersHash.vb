''' <summary>
''' Typed wrapper over Hashtable whose members take an integer user ID key and ClientMastersInfo
''' values, so callers avoid casts. Add keeps Hashtable's rule of throwing on a key already present,
''' which is why the loaders check ContainsKey first. Reading a missing key returns Nothing.
''' </summary>
Public Class ClientMastersHash
    Inherits Hashtable

    Public Sub Add(ByVal pintUSIDKey As Integer, ByVal pobjClientMastersInfo As ClientMastersInfo)
        MyBase.Add(pintUSIDKey, pobjClientMastersInfo)
    End Sub

    Public Sub Remove(ByVal pintUSIDKey As Integer)
        MyBase.Remove(pintUSIDKey)
    End Sub

    Public Overloads Function Contains(ByVal pintUSIDKey As Integer) As Boolean
        Return MyBase.Contains(pintUSIDKey)
    End Function

    Public Overloads Function ContainsKey(ByVal pintUSIDKey As Integer) As Boolean
        Return MyBase.ContainsKey(pintUSIDKey)
    End Function

    Default Public Property Item(ByVal pintUSIDKey As Integer) As ClientMastersInfo
        Get
            Return MyBase.Item(pintUSIDKey)
        End Get
        Set(ByVal Value As ClientMastersInfo)
            MyBase.Item(pintUSIDKey) = Value
        End Set
    End Property
End Class
