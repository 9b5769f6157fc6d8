' Carries a script collection, a caller object and a function name to event handlers, and exposes
' all three through ISearchEventArgs so handlers can work with the interface instead of this
' class. The constructor stores the three values as given, and each property reads or replaces one
' of them.
Imports Utilities
Public Class SearchEventArgs : Inherits System.EventArgs : Implements ISearchEventArgs
    Private mobjScripts As ScriptCollection
    Private mobjCaller As Object
    ''' <summary>
    ''' Starts empty, but the constructor always overwrites it, so it holds whatever was passed,
    ''' Nothing included.
    ''' </summary>
    Private mstrReceiveScripFuncName As String = ""
    Public Sub New(ByVal pobjScript As ScriptCollection, ByVal pobjCaller As Object, ByVal pstrReceiveScripFuncName As String)
        mobjScripts = pobjScript
        mobjCaller = pobjCaller
        mstrReceiveScripFuncName = pstrReceiveScripFuncName
    End Sub
    Public Property Script() As ScriptCollection Implements ISearchEventArgs.Script
        Get
            Return mobjScripts
        End Get
        Set(ByVal Value As ScriptCollection)
            mobjScripts = Value
        End Set
    End Property
    Public Property Caller() As Object Implements ISearchEventArgs.Caller
        Get
            Return mobjCaller
        End Get
        Set(ByVal Value As Object)
            mobjCaller = Value
        End Set
    End Property
    Public Property ReceiveScripFuncName() As String Implements ISearchEventArgs.ReceiveScripFuncName
        Get
            Return mstrReceiveScripFuncName
        End Get
        Set(ByVal Value As String)
            mstrReceiveScripFuncName = Value
        End Set
    End Property
End Class
