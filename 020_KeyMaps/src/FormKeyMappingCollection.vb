''' <summary>
''' Holds FormKeyMapping objects in an ordered list and finds them by a linear scan, matching on
''' FormID alone or on the FormID and ActionCode pair. One Add refuses an object the list already
''' contains. The other Add refuses the new entry when any stored mapping already has the given form
''' and action pair, so that pair stays unique as long as callers pass the new object's own values.
''' Both Remove overloads and both default indexers stop at the first match in list order, so with
''' several mappings for one form the form-only versions act on the earliest one. A miss, including
''' on an empty list, yields False or Nothing.
''' </summary>
Public Class FormKeyMappingCollection
    Inherits CollectionBase

    Public Function Add(ByVal pobjFormKeyMapping As FormKeyMapping) As Boolean
        If List.Contains(pobjFormKeyMapping) = False Then
            Return List.Add(pobjFormKeyMapping) >= 0
        Else
            Return False
        End If
    End Function

    Public Function Add(ByVal pintFormID As Integer, ByVal pintActionCode As Integer, ByVal pobjFormKeyMapping As FormKeyMapping) As Boolean
        If List.Count > 0 Then
            Dim blnExists As Boolean = False
            Dim intCounter As Integer
            For intCounter = 0 To List.Count - 1
                Dim objFormKeyMapping As FormKeyMapping = CType(List.Item(intCounter), FormKeyMapping)
                If objFormKeyMapping.FormID = pintFormID And objFormKeyMapping.ActionCode = pintActionCode Then
                    blnExists = True
                    Exit For
                End If
            Next
            If blnExists = False Then
                List.Add(pobjFormKeyMapping)
                Return True
            Else
                Return False
            End If
        Else
            List.Add(pobjFormKeyMapping)
            Return True
        End If
    End Function

    Public Function Remove(ByVal pintFormID As Integer) As Boolean
        If List.Count > 0 Then
            Dim intCounter As Integer
            For intCounter = 0 To List.Count - 1
                Dim objFormKeyMapping As FormKeyMapping = CType(List.Item(intCounter), FormKeyMapping)
                If objFormKeyMapping.FormID = pintFormID Then
                    List.Remove(objFormKeyMapping)
                    Return True
                End If
            Next
            Return False
        Else
        End If
    End Function

    Public Function Remove(ByVal pintFormID As Integer, ByVal pintActionCode As Integer) As Boolean
        If List.Count > 0 Then
            Dim intCounter As Integer
            For intCounter = 0 To List.Count - 1
                Dim objFormKeyMapping As FormKeyMapping = CType(List.Item(intCounter), FormKeyMapping)
                If objFormKeyMapping.FormID = pintFormID And objFormKeyMapping.ActionCode = pintActionCode Then
                    List.Remove(objFormKeyMapping)
                    Return True
                End If
            Next
        End If
    End Function


    Default Public ReadOnly Property Formkeymapping(ByVal pintFormID As Integer) As FormKeyMapping
        Get
            If List.Count > 0 Then
                Dim intCounter As Integer
                For intCounter = 0 To List.Count - 1
                    Dim objFormKeyMapping As FormKeyMapping = CType(List.Item(intCounter), FormKeyMapping)
                    If objFormKeyMapping.FormID = pintFormID Then
                        Return objFormKeyMapping
                    End If
                Next
                Return Nothing
            Else
            End If
        End Get
    End Property

    Default Public ReadOnly Property Formkeymapping(ByVal pintFormID As Integer, ByVal pintActionCode As Integer) As FormKeyMapping
        Get
            If List.Count > 0 Then
                Dim intCounter As Integer
                For intCounter = 0 To List.Count - 1
                    Dim objFormKeyMapping As FormKeyMapping = CType(List.Item(intCounter), FormKeyMapping)
                    If objFormKeyMapping.FormID = pintFormID And objFormKeyMapping.ActionCode = pintActionCode Then
                        Return objFormKeyMapping
                    End If
                Next
                Return Nothing
            Else
            End If
        End Get
    End Property


End Class
