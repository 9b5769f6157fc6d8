' Hosts the trading-rights list control and links it to one detail form created at construction.
' On closing, two events notify the list control and then the detail form, in that order.
Imports UserConfiguration
Imports UserConfiguration.Constants
Imports Search.Constants
Imports System.Drawing.Printing
Imports Search

Public Class frmListTradingRights

    Public Event FormClosing1()
    Public Event FormClosing2()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitializeCustomComponent()
    End Sub

    Private Sub InitializeCustomComponent()
        ' One detail form is created here; the list control receives both that form and the form's
        ' trading-rights control.
        Dim lfrmTradingRights As New frmTradingRights
        lfrmTradingRights.ListTradingRights = ctlListTradingRights
        ctlListTradingRights.GetParentForm = Me
        ctlListTradingRights.IsMdiChild = gblnMDIChild
        ctlListTradingRights.CalledForm = lfrmTradingRights
        ctlListTradingRights.TradingRights = lfrmTradingRights.TradingRightsControl
        ctlListTradingRights.ProfileVisible = gblnProfiles
        AddHandler FormClosing1, AddressOf ctlListTradingRights.MainFormIsActuallyClosed
        AddHandler FormClosing2, AddressOf lfrmTradingRights.ParentFormClosing
    End Sub

    Private Sub frmListTradingRights_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Raised before FormClosing2, so the list control's handler runs before the detail form's
        ' handler.
        RaiseEvent FormClosing1()
        RaiseEvent FormClosing2()
    End Sub

End Class
