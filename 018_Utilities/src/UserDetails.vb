''' <summary>
''' One sub-user (or institutional client) from the local Users table, as the back-office combo
''' (GUI.SmartCombo) lists it. ToString is the text the combo shows and matches typed text against.
''' </summary>
<Serializable()> Public Class UserDetails

    ''' <summary>
    ''' How every entry shows (app.config "UserDisplaySettings"): 0, the default, shows the
    ''' back-office id alone; any other value adds the user's name.
    ''' </summary>
    Public Shared Property UserDisplaySettings As Integer

    Public Property UserId As Long
    Public Property LoginId As String
    Public Property BackOfficeId As String
    Public Property FirstName As String
    Public Property LastName As String

    Public Overrides Function ToString() As String
        If UserDisplaySettings = 0 Then
            Return BackOfficeId
        End If
        Return BackOfficeId & " - " & (FirstName & " " & LastName).Trim
    End Function

End Class
