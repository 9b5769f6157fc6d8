Namespace LocalDb
''' <summary>
''' Holds Screen.ScreenField items. FetchPositionBasedOnName casts every item it checks, so any
''' other type stored here makes the lookup throw.
''' </summary>
Public Class ScreenFieldsArraylist
    Inherits ArrayList

#Region " New function "

    Public Sub New()

    End Sub

#End Region

#Region " Add function "

    Public Shadows Sub Add(ByVal lobjObject As Object)
        MyBase.Add(lobjObject)
    End Sub

#End Region

    ''' <summary>
    ''' Fetch the Position of the screen field based on the screens field name
    ''' </summary>
    ''' <param name="lstrFieldDisplayName">Field Name on the Screen</param>
    ''' <returns>Integer</returns>
    Public Function FetchPositionBasedOnName(ByVal lstrFieldDisplayName As String) As Integer
        ' Names match ignoring case and surrounding spaces. The first match wins, and 0 is
        ' returned when none matches.
        Dim lintCounter As Integer
        For lintCounter = 0 To Me.Count - 1
            If DirectCast(Me.Item(lintCounter), InheritedList.LocalDb.Screen.ScreenField).DisplayName.Trim.ToUpper = lstrFieldDisplayName.Trim.ToUpper Then
                FetchPositionBasedOnName = DirectCast(Me.Item(lintCounter), InheritedList.LocalDb.Screen.ScreenField).Position
                Exit For
            End If
        Next
    End Function
End Class
End Namespace
