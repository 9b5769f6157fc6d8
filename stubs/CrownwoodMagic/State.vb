' Stand-in for Crownwood.Magic.Docking.State (DotNetMagic is not to be had). The code also passes
' an Integer (3, or DockStyle.Left) for DockLeft.
Namespace Docking
    Public Enum State
        Floating = 0
        DockTop = 1
        DockBottom = 2
        DockLeft = 3
        DockRight = 4
    End Enum
End Namespace
