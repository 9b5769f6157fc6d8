Option Explicit On
Imports GUI

Partial Public Class frmUserRoles
    Inherits GUI.cmpForm

End Class
