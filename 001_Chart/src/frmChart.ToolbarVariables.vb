Option Explicit On

Imports GUI.Constants
Imports MagicLibrary
Imports System.threading
Imports RecordSplitter
Imports Constants.PublicConstants
Imports GetDataForStocks


Partial Public Class frmChart


	Inherits System.Windows.Forms.Form


	'**********************************************************************************************
	' All toolbar control Variables required on this form
	'**********************************************************************************************
End Class
