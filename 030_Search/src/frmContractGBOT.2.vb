Imports GUI
Imports Utilities
Imports Constants
Partial Public Class frmContractGBOT
    Inherits cmpForm


#Region " Form Definitions"

#End Region


End Class
