Namespace LocalDb
''' <summary>
''' List of Screen.ScreenField items. Any other item type makes FetchPositionBasedOnName throw an
''' InvalidCastException.
''' </summary>
Public Class ScreenFieldsArraylist
    Inherits ArrayList
    Public Sub New()
        MyBase.New()
    End Sub

    'Description : To add an object to the arraylist
    'Parameter   : lobjObject Object
    Public Overloads Sub Add(ByVal lobjObject As Object)
        MyBase.Add(lobjObject)
    End Sub

    ' Get the Position on having the finame
    Public Function FetchPositionBasedOnName(ByVal lstrFieldDisplayName As String) As Integer
        Dim lintPosition As Integer
        Dim lintLoop As Integer

        For lintLoop = 0 To Count - 1
            ' The match ignores case and surrounding spaces, and the first match wins. With no
            ' match the result is 0, which looks the same as a field at position 0.
            If CType(Me(lintLoop), Screen.ScreenField).DisplayName.Trim.ToUpper = lstrFieldDisplayName.Trim.ToUpper Then
                lintPosition = CType(Me(lintLoop), Screen.ScreenField).Position
                Exit For
            End If
        Next
        Return lintPosition
    End Function
End Class
End Namespace
