''' <summary>
''' One tooltip built from a ToolTipData row and attached to the control with the given window
''' handle, through the Windows Forms ToolTip: a balloon when the row's Style says so, with its
''' title, icon, colours (Win32 colour values) and initial delay.
''' </summary>
Public Class CBalloonToolTip
    Private mobjTTData As ToolTipData
    Private mobjToolTip As ToolTip
    Private mobjControl As Control

    Public Sub New(ByVal pobjTTData As ToolTipData)
        mobjTTData = pobjTTData
    End Sub

    ''' <summary>
    ''' The tip shows when the mouse rests on the control. A handle that is no control of this
    ''' program gets no tip.
    ''' </summary>
    Public Sub CreateToolTip(ByVal pintControlHwnd As Integer)
        mobjControl = Control.FromHandle(New IntPtr(pintControlHwnd))
        If mobjControl Is Nothing Then Exit Sub
        mobjToolTip = New ToolTip
        mobjToolTip.IsBalloon = (mobjTTData.Style = ToolTipData.ttStyleEnum.TTBalloon)
        mobjToolTip.ToolTipTitle = mobjTTData.Title
        ' ttIconType and ToolTipIcon share their order: none, info, warning, error.
        mobjToolTip.ToolTipIcon = CType(mobjTTData.IconType, ToolTipIcon)
        mobjToolTip.ForeColor = ColorTranslator.FromWin32(mobjTTData.ForeColor)
        mobjToolTip.BackColor = ColorTranslator.FromWin32(mobjTTData.BackColor)
        If mobjTTData.DelayTime > 0 Then mobjToolTip.InitialDelay = mobjTTData.DelayTime
        mobjToolTip.SetToolTip(mobjControl, mobjTTData.TipText)
    End Sub

    ''' <summary>
    ''' Shows the tip at once at x, y within the control, until Destroy.
    ''' </summary>
    Public Sub Show(ByVal pintX As Integer, ByVal pintY As Integer, ByVal pintControlHwnd As Integer)
        If mobjToolTip Is Nothing Then CreateToolTip(pintControlHwnd)
        If mobjToolTip Is Nothing Then Exit Sub
        mobjToolTip.Show(mobjTTData.TipText, mobjControl, pintX, pintY)
    End Sub

    Public Sub Destroy()
        If mobjToolTip Is Nothing Then Exit Sub
        mobjToolTip.Hide(mobjControl)
        mobjToolTip.Dispose()
        mobjToolTip = Nothing
    End Sub
End Class
