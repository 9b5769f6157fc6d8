' An ArrayList holding ScreenSQL.ScreenField items, with a lookup that turns a display name into
' that field's Position.
Option Explicit On 

Namespace LocalDb
 Public Class ScreenFieldsArraylistSQL
  Inherits ArrayList

  Public Sub New()
   MyBase.New()
  End Sub

  Public Overloads Sub Add(ByVal lobjObject As Object)
   MyBase.Add(lobjObject)
  End Sub

  Public Function FetchPositionBasedOnName(ByVal lstrFieldDisplayName As String) As Integer
   Dim llngCtr As Integer
   Dim lintPosition As Integer

   For llngCtr = 0 To Me.Count - 1
    ' The match ignores case and surrounding spaces, and the first match wins. An item that is not
    ' a ScreenField throws an InvalidCastException.
    If CType(Me.Item(llngCtr), ScreenSQL.ScreenField).DisplayName.Trim.ToUpper = lstrFieldDisplayName.Trim.ToUpper Then
     lintPosition = CType(Me.Item(llngCtr), ScreenSQL.ScreenField).Position
     Exit For
    End If
   Next

   ' Returns 0 when no name matches, so a miss looks the same as a field whose Position is 0.
   Return (lintPosition)
  End Function
 End Class
End Namespace
