' Combo box subclass of GUI.cmpCombobox whose overrides only pass their calls to the base class,
' so it behaves like its base.
Option Strict on
Option Explicit On

Public Class MyCombo
    Inherits GUI.cmpCombobox
    Public Sub New()
        MyBase.New()
    End Sub
    Protected Overrides Sub RefreshItem(ByVal index As Integer)
        MyBase.RefreshItem(index)
    End Sub
    Protected Overrides Sub SetItemsCore(ByVal items As System.Collections.IList)
        MyBase.SetItemsCore(items)
    End Sub
End Class
