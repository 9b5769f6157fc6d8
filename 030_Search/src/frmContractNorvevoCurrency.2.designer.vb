Partial Class frmContractNorvevoCurrency
    Inherits GUI.cmpForm

End Class
