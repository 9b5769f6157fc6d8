Imports GUI

Partial Public Class TradingRights
    Inherits cmpUserControl

#Region " Windows Form Designer generated code "

#End Region

End Class
