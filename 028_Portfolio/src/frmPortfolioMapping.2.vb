Partial Public Class frmPortfolioMapping
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

#End Region

End Class
