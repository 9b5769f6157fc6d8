' Hosts the contract-margin user control as an MDI child. The caller must set the write-only list
' property before the form loads, because Load hands that list, this form and the global profile
' flag to the control.
Imports UserConfiguration

Public Class frmContractMargin
    Inherits GUI.cmpForm

    Public ReadOnly Property ContractMargin() As UserConfiguration.ContractMargin
        Get
            Return ctlContractMargin
        End Get
    End Property

    Private mobjListContractMargin As ListContractMargin
    Public WriteOnly Property ListContractMargin() As ListContractMargin
        Set(ByVal Value As ListContractMargin)
            mobjListContractMargin = Value
        End Set
    End Property

    Private Sub frmContractMargin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlContractMargin.GetParentForm = Me
        ctlContractMargin.IsMdiChild = True
        ctlContractMargin.ListContractMargin = mobjListContractMargin
        ctlContractMargin.ProfileVisible = gblnProfiles
    End Sub

#Region " public funtions"
    ''' <summary>
    ''' Lets outside code close this form on request.
    ''' </summary>
    Public Sub ParentFormClosing()
        Me.Close()
    End Sub
#End Region

End Class
