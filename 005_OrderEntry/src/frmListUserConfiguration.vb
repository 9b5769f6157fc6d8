' Shows user configuration records through a list control and links it to one details form. The
' constructor gives the list control the shared business logic, login details, data source, MDI
' flag and that details form. Closing this form then notifies the list control and the details
' form through two events.
Option Explicit On

Imports Utilities
Imports Search.SearchHelper
Imports System.ComponentModel
Imports UserConfiguration

Public Class frmListUserConfiguration
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        InitializeComponent()
        InitializeCustomComponent()
    End Sub

    Private Sub InitializeCustomComponent()
        ' The same details form instance is the list control's called form, and its inner details
        ' control is passed on separately.
        Dim lfrmUserConfigurationDetails As New frmUserConfigurationDetails
        lfrmUserConfigurationDetails.ListUserConfiguration = ctlListUserConfiguration
        ctlListUserConfiguration.GetParentForm = Me
        ctlListUserConfiguration.BusinessLayer = modMDI.gobjBusinessLogic
        ctlListUserConfiguration.LoginDetails = modMDI.gobjUtilityLoginDetails
        ctlListUserConfiguration.GetDataFromServer = modMDI.gobjGetDataForStocks
        ctlListUserConfiguration.IsMdiChild = gblnMDIChild
        ctlListUserConfiguration.CalledForm = lfrmUserConfigurationDetails
        ctlListUserConfiguration.UserConfiguration = lfrmUserConfigurationDetails.ctlUserConfigurationDetails
        ' Each event gets exactly one listener here: the list control on the first event, the
        ' details form on the second.
        AddHandler FormClosing1, AddressOf ctlListUserConfiguration.MainFormIsActuallyClosed
        AddHandler FormClosing2, AddressOf lfrmUserConfigurationDetails.ParentFormClosing
    End Sub

#End Region

    Public Event FormClosing1()
    Public Event FormClosing2()

    Private Sub frmListUserConfiguration_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' FormClosing1 listeners run before FormClosing2 listeners; neither event receives e, so
        ' no listener can cancel the close.
        RaiseEvent FormClosing1()
        RaiseEvent FormClosing2()
    End Sub
End Class
