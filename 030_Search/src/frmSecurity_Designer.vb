Partial Public Class frmSecurity
    Inherits GUI.cmpForm

End Class
