' Stand-in for Crownwood.Magic.Docking.WindowContent (DotNetMagic is not to be had): the window
' that holds a content's control, filling its docked panel or floating form.
Namespace Docking
    Public Class WindowContent
        Inherits Panel
    End Class
End Namespace
