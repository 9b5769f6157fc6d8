' Stand-in for Crownwood.Magic.Docking.RestoreAutoHideState (DotNetMagic is not to be had): puts a
' content back into its auto-hidden strip at a side of the container.
Namespace Docking
    Public Class RestoreAutoHideState
        Private menmState As State
        Private mobjContent As Content

        Public Sub New(ByVal penmState As State, ByVal pobjContent As Content)
            menmState = penmState
            mobjContent = pobjContent
        End Sub

        ''' <summary>The content is shown by its own docking manager.</summary>
        Public Sub PerformRestore(ByVal pobjDockingManager As DockingManager)
            mobjContent.ShowInState(menmState, True)
        End Sub
    End Class
End Namespace
