''' <summary>
''' Provides shared string keys for tokens, exchanges, markets, segments, order and trade numbers,
''' and ids; each value is its own name.
''' </summary>
Public Class KeyMapConstants
    Public Shared TOKEN As String = "TOKEN"
    Public Shared EXCHANGE As String = "EXCHANGE"
    Public Shared MARKET As String = "MARKET"
    Public Shared SEGMENT As String = "SEGMENT"

    Public Shared ORDERNUMBER As String = "ORDERNUMBER"
    Public Shared TRADENUMBER As String = "TRADENUMBER"

    Public Shared ID As String = "ID"


End Class
