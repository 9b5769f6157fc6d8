' Stand-in for Microsoft.VisualBasic.Compatibility.VB6.Support (the VB6 compatibility assembly is
' not in Mono): the two members the code calls, converting pixels to twips at the screen's
' resolution (1440 twips to the inch).
Public Module Support

    Public Function PixelsToTwipsX(ByVal X As Double) As Double
        Using objGraphics As Graphics = Graphics.FromHwnd(IntPtr.Zero)
            Return X * 1440 / objGraphics.DpiX
        End Using
    End Function

    Public Function PixelsToTwipsY(ByVal Y As Double) As Double
        Using objGraphics As Graphics = Graphics.FromHwnd(IntPtr.Zero)
            Return Y * 1440 / objGraphics.DpiY
        End Using
    End Function

End Module
