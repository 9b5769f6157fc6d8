Partial Public Class frmContractBSECurrency
    Inherits GUI.cmpForm
End Class
