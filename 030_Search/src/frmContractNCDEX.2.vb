Imports Constants.UserEnumeration.TokoenNCDEX
Imports Constants.UserEnumeration
Imports System.Data.SqlClient
Imports Utilities.NCDEX
Imports GUI.ModuleUIUtilities
Imports ExpiryDateControl
Imports Utilities
Imports Constants
Imports Constants.UserEnumeration.Token
Imports Constants.SearchEnumerations.IndexMapping
Imports Constants.SearchEnumerations.SearchResultType
Partial Public Class frmContractNCDEX
    Inherits GUI.cmpForm


#Region " Windows Form Designer generated code "

#End Region

End Class
