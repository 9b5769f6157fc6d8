' An MDI child form that hosts the user configuration details control, handing it this form, the
' shared stock data and business logic objects from modMDI, and a configuration list supplied by
' the caller.
Imports System.Windows.Forms.Control

Imports Utilities
Imports DataForStocks
Imports Downloads
Imports ExportData

Public Class frmUserConfigurationDetails
    Inherits GUI.cmpForm

    Dim mobjListUserConfiguration As UserConfiguration.ListUserConfiguration

    ''' <summary>
    ''' Set this before the form loads, because the load handler copies the stored list into the
    ''' control only once and later assignments never reach it.
    ''' </summary>
    Public WriteOnly Property ListUserConfiguration() As UserConfiguration.ListUserConfiguration
        Set(ByVal Value As UserConfiguration.ListUserConfiguration)
            mobjListUserConfiguration = Value
        End Set
    End Property

    Public Overloads Sub ParentFormClosing()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The control is wired up here instead of in the constructor, so the configuration list set
    ''' after construction is already in place.
    ''' </summary>
    Private Sub frmUserConfigurationDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ctlUserConfigurationDetails.GetParentForm = Me
        Me.ctlUserConfigurationDetails.GetDataFromServer = modMDI.gobjGetDataForStocks
        Me.ctlUserConfigurationDetails.BusinessLayer = modMDI.gobjBusinessLogic
        Me.ctlUserConfigurationDetails.IsMdiChild = True
        Me.ctlUserConfigurationDetails.ListUserConfiguration = mobjListUserConfiguration
    End Sub

End Class
