' Holds one action's numeric id, display name and function name as plain read-write properties
' with no checks, so Nothing and any Long value are stored as given, alongside shared strings
' naming the matching columns.
Option Strict On

#Region " Imports "
Imports System.Data.OleDb
#End Region

Public Class ActionMaster

#Region " Private Members "

    Private mintActionID As Long
    Private mstrActionName As String
    Private mstrFunctionName As String

#End Region

#Region " Column Name "

    ''' <summary>
    ''' Shared, so one copy serves every instance; they are not ReadOnly, so code in the class could
    ''' reassign them.
    ''' </summary>
    Private Shared ACTION_ID As String = "ActionId"
    Private Shared ACTION_NAME As String = "Name"
    Private Shared FUNCTION_NAME As String = "FunctionName"

#End Region

#Region " Public Members "

    Public Property ActionID() As Long
        Get
            Return mintActionID
        End Get
        Set(ByVal Value As Long)
            mintActionID = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return mstrActionName
        End Get
        Set(ByVal value As String)
            mstrActionName = value
        End Set
    End Property

    Public Property FunctionName() As String
        Get
            Return mstrFunctionName
        End Get
        Set(ByVal value As String)
            mstrFunctionName = value
        End Set
    End Property


#End Region

End Class
