''' <summary>
''' Keeps ColorInfo rules in insertion order and answers two lookups by linear scan. Contains
''' reports whether any stored rule has the given ID. GetInfo returns a new collection holding the
''' same ColorInfo objects whose FormId matches, and it is empty when none match.
''' </summary>
Public Class ColorInfoCollection
  Inherits System.Collections.CollectionBase

  Public Sub Add(ByVal pobjColorInfo As ColorInfo)
    List.Add(pobjColorInfo)
  End Sub

  Public Function Contains(ByVal pintId As Integer) As Boolean
    Dim lintIndex As Integer

    For lintIndex = 0 To List.Count - 1
      Dim lobjColorInfo As ColorInfo
      lobjColorInfo = List.Item(lintIndex)
      If (lobjColorInfo.ID = pintId) Then
        Return True
      End If
    Next

    Return False
  End Function

  Public Function GetInfo(ByVal pintFormId As Integer) As ColorInfoCollection
    Dim lobjColorInfoCollection As ColorInfoCollection
    Dim lintIndex As Integer

    lobjColorInfoCollection = New ColorInfoCollection()
    For lintIndex = 0 To List.Count - 1
      Dim lobjColorInfo As ColorInfo
      lobjColorInfo = List.Item(lintIndex)
      If (lobjColorInfo.FormId = pintFormId) Then
        lobjColorInfoCollection.Add(List.Item(lintIndex))
      End If
    Next
    GetInfo = lobjColorInfoCollection
  End Function
End Class
