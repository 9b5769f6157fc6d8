Option Strict Off
Option Explicit On

Partial Public Class frmContract
	Inherits GUI.cmpForm

End Class
