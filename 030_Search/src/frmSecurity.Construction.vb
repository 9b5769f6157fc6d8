' Builds the security form by creating its contract search form, the designer controls, security
' setup and key handling in that order, and on disposal releases designer components before the
' base form.
Partial Public Class frmSecurity
    Inherits GUI.cmpForm

#Region "Construction"

    Public Sub New()
        mobjFrmSecuritySearch = New frmSearchContracts()
        InitializeComponent()

        InitializeSecurity()

        ' Runs after InitializeComponent so the controls collection passed in already holds the
        ' form's controls.
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer


#End Region

End Class
