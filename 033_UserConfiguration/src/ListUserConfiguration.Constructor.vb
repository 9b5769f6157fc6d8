' Builds the control's designed layout, then attaches its own key handling.
Partial Public Class ListUserConfiguration

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

End Class
