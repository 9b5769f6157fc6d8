' Contract of three read-write properties: a Long id, a name and a function name.
Imports System.Data.OleDb
Public Interface IAction
    Property ActionId() As Long
    Property Name() As String
    Property FunctionName() As String

End Interface
