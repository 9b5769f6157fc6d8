' Stand-in for Crownwood.Magic.Menus.PopupMenu (DotNetMagic is not to be had): the code only
' names it in the handlers of DockingManager.ContextMenu, which all cancel the menu.
Namespace Menus
    Public Class PopupMenu
    End Class
End Namespace
