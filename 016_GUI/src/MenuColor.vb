' Sets the background colour of a window's menu bar, and optionally of its submenus, through
' user32 and gdi32 calls. SetMenuColour builds a MENUINFO request, creates a solid brush from the
' colour, applies it to the window's menu and then redraws the bar. Each native call sits in its
' own Try, so a failure is written to a log file by LogErrorInApi and the later steps still run.
Imports System.Environment
Imports System.IO
Imports System.Windows.Forms

Public Class MenuColor
    Private Const MIM_BACKGROUND As Integer = &H2
    Private Const MIM_APPLYTOSUBMENUS As Integer = &H80000000

    Private Declare Function DrawMenuBar Lib "user32" (ByVal hwnd As Integer) As Integer
    Private Declare Function GetMenu Lib "user32" (ByVal hwnd As Integer) As Integer
    Private Declare Function SetMenuInfo Lib "user32" (ByVal hmenu As Integer, ByRef mi As MENUINFO) As Integer
    Private Declare Function CreateSolidBrush Lib "gdi32" (ByVal crColor As Integer) As Integer

    Private Structure MENUINFO
        Dim cbSize As Integer
        Dim fMask As Integer
        Dim dwStyle As Integer
        Dim cyMax As Integer
        Dim hbrBack As Integer
        Dim dwContextHelpID As Integer
        Dim dwMenuData As Integer
    End Structure

    Public Shared Function SetMenuColour(ByVal hwndfrm As Integer, ByVal dwColour As Integer, ByVal bIncludeSubmenus As Boolean) As Boolean
        Dim mnuinfo As MENUINFO
        Dim dwMimFlags As Integer
        Dim dwBrush As Integer
        dwBrush = dwColour
        dwMimFlags = MIM_BACKGROUND
        If bIncludeSubmenus Then
            dwMimFlags = dwMimFlags Or MIM_APPLYTOSUBMENUS
        End If
        ' Len sums the seven Integer fields, giving 28, which is the structure size SetMenuInfo
        ' reads from cbSize.
        mnuinfo.cbSize = Len(mnuinfo)
        mnuinfo.fMask = dwMimFlags
        Try
            mnuinfo.hbrBack = CreateSolidBrush(dwBrush)
        Catch ex As Exception
            LogErrorInApi(ex.Message)
        End Try
        Try
            ' If this call throws, the function returns the Boolean default False; otherwise it
            ' returns True only when SetMenuInfo returns non-zero.
            SetMenuColour = (SetMenuInfo(GetMenu(hwndfrm), mnuinfo) <> 0)
        Catch ex As Exception
            LogErrorInApi(ex.Message)
        End Try
        Try
            DrawMenuBar(hwndfrm)
        Catch ex As Exception
            LogErrorInApi(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Appends a line of stars and then the message to ApiError.txt in the startup folder, and
    ''' returns False if that fails; the Finally block flushes and closes any stream that was
    ''' opened.
    ''' </summary>
    Private Shared Function LogErrorInApi(ByVal pstrError As String) As Boolean
        Dim objStream As StreamWriter
        Try
            objStream = New StreamWriter(Application.StartupPath & "\ApiError.txt", True)
            objStream.WriteLine("**************************************************************************")
            objStream.WriteLine(pstrError)
            Return True
        Catch ex As Exception
            Return False
        Finally
            If Not objStream Is Nothing Then
                objStream.Flush()
                objStream.Close()
            End If
        End Try
    End Function

End Class
