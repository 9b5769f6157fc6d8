' Wraps the user32 AnimateWindow call: callers set a window handle, duration, style and direction,
' then call AnimateWindow, which passes these as one flag value.
Imports System.Collections.SortedList
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System

Partial Public Class WindowAnimator

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Values are AnimateWindow flags; a Hide style hides the window, the others show it.
    ''' </summary>
    Public Enum AnimateStyles
        Slide = &H40000
        Activate = &H20000
        Blend = &H80000
        Hide = &H10000
        Center = &H10
    End Enum


    Public Enum AnimateDirection
        Horizontal_Positive = &H1
        Horizontal_Negative = &H2
        Vertical_Positive = &H4
        Vertical_Negative = &H8
    End Enum

    ''' <summary>
    ''' Duration in milliseconds, 200 by default.
    ''' </summary>
    Private AniTime As Integer = 200

    Public Property AnimationTime() As Integer
        Get
            Return AniTime
        End Get
        Set(ByVal Value As Integer)
            AniTime = Value
        End Set
    End Property

    ''' <summary>
    ''' Zero until set, so the handle must be assigned before animating.
    ''' </summary>
    Private WinHandle As IntPtr

    Public Property WindowHandle() As IntPtr
        Get
            Return WinHandle
        End Get
        Set(ByVal Value As IntPtr)
            WinHandle = Value
        End Set
    End Property

    Private AniStyle As AnimateStyles = AnimateStyles.Slide

    Public Property AnimationStyle() As AnimateStyles
        Get
            Return AniStyle
        End Get
        Set(ByVal Value As AnimateStyles)
            AniStyle = Value
        End Set
    End Property

    Private AniDirection As AnimateDirection = AnimateDirection.Horizontal_Negative

    Public Property AnimationDirection() As AnimateDirection
        Get
            Return AniDirection
        End Get
        Set(ByVal Value As AnimateDirection)
            AniDirection = Value
        End Set
    End Property
    <DllImport("user32", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Private Shared Function AnimateWindow(ByVal hwnd As IntPtr, ByVal time As Integer, ByVal flags As Integer) As Boolean
    End Function


    ''' <summary>
    ''' Overload resolution picks the private three-argument import; the API's Boolean result is
    ''' ignored and 0 is always returned.
    ''' </summary>
    Public Function AnimateWindow()
        ' Slide (&H40000) Or Horizontal_Negative (&H2) gives &H40002, the default flag value.
        AnimateWindow(WindowHandle, AniTime, CType(AniDirection, Integer) Or CType(AniStyle, Integer))
        Return 0
    End Function


End Class
