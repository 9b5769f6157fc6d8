Imports GUI
Partial Public Class frmContractNCDEX
    Inherits cmpForm


End Class
