' Stand-in for Crownwood.Magic.Common.VisualStyle (DotNetMagic is not to be had). The stand-in
' draws every style plainly.
Namespace Common
    Public Enum VisualStyle
        IDE
        Office2007
    End Enum
End Namespace
