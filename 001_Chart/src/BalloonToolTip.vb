Namespace CustomToolTip
    ''' <summary>
    ''' The balloon tip the chart shows over its data points: a Windows Forms ToolTip drawn as a
    ''' balloon with the chosen icon; Enabled switches it off and on.
    ''' </summary>
    Public Class BalloonToolTip
        ' Same order as ToolTipIcon.
        Public Enum BalloonIcons
            None
            Info
            Warning
            [Error]
        End Enum

        Private mobjToolTip As New ToolTip

        Public Sub New()
            mobjToolTip.IsBalloon = True
        End Sub

        Public Property Icon() As BalloonIcons
            Get
                Return CType(mobjToolTip.ToolTipIcon, BalloonIcons)
            End Get
            Set(ByVal Value As BalloonIcons)
                mobjToolTip.ToolTipIcon = CType(Value, ToolTipIcon)
            End Set
        End Property

        Public Property Enabled() As Boolean
            Get
                Return mobjToolTip.Active
            End Get
            Set(ByVal Value As Boolean)
                mobjToolTip.Active = Value
            End Set
        End Property

        Public Sub SetBalloonText(ByVal pobjControl As Control, ByVal pstrText As String)
            mobjToolTip.SetToolTip(pobjControl, pstrText)
        End Sub
    End Class
End Namespace
