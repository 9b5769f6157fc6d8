Imports GUI

Partial Public Class ContractMargin
    Inherits GUI.cmpUserControl

#Region " Windows Form Designer generated code "

#End Region

End Class
