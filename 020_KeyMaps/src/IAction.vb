''' <summary>
''' Members for an action with an ID, a name and a function name.
''' </summary>
Public Interface IAction

    Property ActionId() As Long

    Property Name() As String
    Property FunctionName() As String
End Interface
