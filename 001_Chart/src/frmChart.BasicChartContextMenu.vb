#Region "Imports"
Imports GUI
#End Region

Partial Public Class frmChart
    Inherits System.Windows.Forms.Form

#Region "Basic Chart Context Menu Items"

#End Region

End Class
