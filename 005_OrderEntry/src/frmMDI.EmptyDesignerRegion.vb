#Region "Imports"
Imports System.Resources
Imports System.ComponentModel
Imports Constants
Imports GUI
Imports Ticker
#End Region

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

#Region " Windows Form Designer generated code "

#End Region

End Class
