Option Strict Off
Option Explicit On 

Imports MSComDlg
Imports MSChart20Lib
Imports Microsoft.Win32

Imports Utilities

Imports GUI

Imports MagicLibrary

Partial Public Class frmChart
    Inherits System.Windows.Forms.Form


End Class
