''' <summary>
''' Shows the trading rights control as an MDI child; a caller sets the list through the write-only
''' property, and on Load the form passes that list, itself and the global profiles flag to the
''' control, which it also exposes read-only.
''' </summary>
Public Class frmTradingRights
    Inherits GUI.cmpForm

#Region "Declarations"
    Private mobjListTradingRights As UserConfiguration.ListTradingRights
#End Region

#Region "Form Code"
    Private Sub frmTradingRights_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ctlTradingRights.GetParentForm = Me
        Me.ctlTradingRights.IsMdiChild = True
        ' The list is copied to the control only here, so it must be set before Load; setting it
        ' later never reaches the control.
        Me.ctlTradingRights.ListTradingRights = mobjListTradingRights
        ' The profile flag is set on the control itself.
        Me.ctlTradingRights.ProfileVisible = gblnProfiles
    End Sub

#End Region

#Region "Public Properties"
    Public ReadOnly Property TradingRightsControl() As UserConfiguration.TradingRights
        Get
            Return Me.ctlTradingRights
        End Get
    End Property
#End Region

#Region "Public Sub's and Functions"
    Public WriteOnly Property ListTradingRights() As UserConfiguration.ListTradingRights
        Set(ByVal Value As UserConfiguration.ListTradingRights)
            Me.mobjListTradingRights = Value
        End Set
    End Property

    Public Sub ParentFormClosing()
        Me.Close()
    End Sub

#End Region

End Class
