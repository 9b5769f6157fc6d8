#Region " Imports "

Imports System
Imports Utilities

#End Region

''' <summary>
''' Carries the scrip chosen in a search form back to the object that started the search, with the
''' name of the method to call back.
''' </summary>
Public Interface ISearchEventArgs
#Region " Properties "
#Region " Public "

    ' Summary : Gets or sets a scrip    
    ' Remark  : NA
    ' Return  : Utilities.ScriptCollection
    ' Param   : None
    ' Steps   : NA
    Property Script() As ScriptCollection

    ' Summary : Gets or sets the object which triggerred the search
    ' Remark  : NA
    ' Return  : Object
    ' Param   : None
    ' Steps   : NA
    Property Caller() As Object

    ' Summary : Gets or sets the calll-back method
    ' Remark  : NA
    ' Return  : Object
    ' Param   : None
    ' Steps   : NA
    Property ReceiveScripFuncName() As String

#End Region
#End Region
End Interface
