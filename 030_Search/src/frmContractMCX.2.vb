Partial Public Class frmContractMCX
    Inherits GUI.cmpForm

#Region "Form Fields"

#End Region

End Class
