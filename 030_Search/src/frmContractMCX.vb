Imports GUI

Partial Public Class frmContractMCX
    Inherits cmpForm

End Class
