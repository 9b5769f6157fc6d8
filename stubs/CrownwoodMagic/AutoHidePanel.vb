' Stand-in for Crownwood.Magic.Docking.AutoHidePanel (DotNetMagic is not to be had): the strip at
' a side of the container that stands for an auto-hidden content. A click on it brings the
' content into view or hides it back.
Namespace Docking
    Public Class AutoHidePanel
        Inherits Panel

        Private mobjContent As Content

        Friend Sub New(ByVal pobjContent As Content, ByVal penmDock As DockStyle)
            mobjContent = pobjContent
            Me.Dock = penmDock
            Me.BorderStyle = BorderStyle.FixedSingle
            If penmDock = DockStyle.Left OrElse penmDock = DockStyle.Right Then
                Me.Width = 22
            Else
                Me.Height = 22
            End If
        End Sub

        Public Sub BringContentIntoView(ByVal pobjContent As Content)
            pobjContent.ShowFromAutoHide(True)
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            mobjContent.ShowFromAutoHide(Not mobjContent.IsInView)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim lobjFormat As New StringFormat
            If Me.Dock = DockStyle.Left OrElse Me.Dock = DockStyle.Right Then lobjFormat.FormatFlags = StringFormatFlags.DirectionVertical
            e.Graphics.DrawString(mobjContent.Title, Me.Font, SystemBrushes.ControlText, Me.ClientRectangle, lobjFormat)
        End Sub
    End Class
End Namespace
