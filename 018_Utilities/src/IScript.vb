''' <summary>
''' What a Security (equity) and a Contract (derivative, commodity, currency) have in common; a
''' ScriptCollection holds either. Callers cast to the class for the rest.
''' </summary>
Public Interface IScript
    Property Id() As Long
    Property Token() As Long
    Property Symbol() As String
    Property Name() As String
    Property SequenceId() As Long
    Property ExchangeId() As Integer
    Property MarketId() As Integer
    Property Position() As Integer
End Interface
