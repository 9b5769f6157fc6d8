' Builds the user settings form, running designer setup and then custom setup, and releases
' designer components on disposal.
#Region "Imports"


Imports GUI.Utilities
Imports System.ComponentModel

Imports GUI.Constants

#End Region


Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

#Region "Enumerations & Variable Declarations"

    ''' <summary>
    ''' Read from the shared login details once per form instance, when the field initializers run
    ''' before the constructor body.
    ''' </summary>
    Private mlngUserId As Long = modMDI.gobjUtilityLoginDetails.UserId
    Private mstrKeydata As String = ""

#End Region

#Region "Constructors"

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Call InitializeComponent_Custom()
    End Sub
#End Region

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The components container may be Nothing, so it is only disposed when it exists.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "Windows Form Designer generated code "

#End Region

End Class
