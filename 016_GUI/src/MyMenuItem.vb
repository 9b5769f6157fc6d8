' OnMeasureItem and OnDrawItem share one layout, so a change to one needs the matching change in
' the other. That layout is a 16-pixel check or image slot 2 pixels in from the left, the caption
' from 22 pixels in, and the shortcut right-aligned inside the same caption rectangle. Both
' methods treat a caption of "-" as a separator. Items whose parent is a MainMenu get only centred
' text. Both measure and draw through GetTextFormat, so the underlined mnemonic takes the same
' width in each.
Imports System.ComponentModel

''' <summary>
''' Owner-drawn menu item behind cmpMenuItem. The designers set OwnerDraw on every menu item, so
''' this measures and draws each one: its text with the mnemonic, its image, check mark and
''' shortcut, greyed when disabled and highlighted when selected.
''' </summary>
Public Class MyMenuItem
    Inherits MenuItem

    ''' <summary>
    ''' Optional 16 by 16 icon for the left slot; Nothing leaves the slot empty, and a checked item
    ''' draws its check mark instead.
    ''' </summary>
    Private mobjImage As Image

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal pstrText As String, ByVal pobjImage As Image, ByVal pobjOnClick As EventHandler, ByVal penmShortcut As Shortcut)
        MyBase.New(pstrText, pobjOnClick, penmShortcut)
        mobjImage = pobjImage
    End Sub

    ''' <summary>True for an item of the menu bar itself.</summary>
    Private ReadOnly Property IsTopLevel() As Boolean
        Get
            Return TypeOf Me.Parent Is MainMenu
        End Get
    End Property

    Private ReadOnly Property ShortcutText() As String
        Get
            If Not Me.ShowShortcut OrElse Me.Shortcut = Shortcut.None Then Return ""
            ' The Shortcut value is cast to Keys and named by the Keys type converter, so a
            ' control-plus-S shortcut shows as text like "Ctrl+S".
            Return TypeDescriptor.GetConverter(GetType(Keys)).ConvertToString(CType(Me.Shortcut, Keys))
        End Get
    End Property

    Private Function GetTextFormat() As StringFormat
        Dim lobjFormat As New StringFormat
        ' Show turns the ampersand before a letter into an underline instead of printing it.
        lobjFormat.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show
        lobjFormat.LineAlignment = StringAlignment.Center
        Return lobjFormat
    End Function

    Protected Overrides Sub OnMeasureItem(ByVal e As MeasureItemEventArgs)
        MyBase.OnMeasureItem(e)
        If Me.Text = "-" Then
            e.ItemHeight = 8
            e.ItemWidth = 10
            Exit Sub
        End If
        ' The 1000-pixel width only limits wrapping while measuring.
        Dim lobjTextSize As SizeF = e.Graphics.MeasureString(Me.Text, SystemInformation.MenuFont, 1000, GetTextFormat)
        If IsTopLevel Then
            ' A menu bar item needs just its caption plus 4 pixels of padding.
            e.ItemWidth = CInt(lobjTextSize.Width) + 4
        Else
            ' Room for the check mark or image on the left and the shortcut on the right.
            e.ItemWidth = CInt(lobjTextSize.Width + e.Graphics.MeasureString(ShortcutText, SystemInformation.MenuFont).Width) + 44
        End If
        ' At least 20 pixels so the 16-pixel glyph fits; a caption 15 pixels high gives Max(21,
        ' 20) = 21.
        e.ItemHeight = Math.Max(CInt(lobjTextSize.Height) + 6, 20)
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        MyBase.OnDrawItem(e)
        ' Either state counts as selected, so hot-tracked menu bar items are highlighted the same
        ' way as the chosen entry of a drop-down.
        Dim lblnSelected As Boolean = (e.State And (DrawItemState.Selected Or DrawItemState.HotLight)) <> 0
        Dim lobjBounds As Rectangle = e.Bounds
        ' A disabled item keeps the plain menu background even when it is selected.
        If lblnSelected AndAlso Me.Enabled Then
            e.Graphics.FillRectangle(SystemBrushes.Highlight, lobjBounds)
        Else
            e.Graphics.FillRectangle(SystemBrushes.Menu, lobjBounds)
        End If
        If Me.Text = "-" Then
            Dim lintY As Integer = lobjBounds.Top + lobjBounds.Height \ 2
            e.Graphics.DrawLine(SystemPens.GrayText, lobjBounds.Left + 2, lintY, lobjBounds.Right - 2, lintY)
            Exit Sub
        End If
        Dim lobjTextBrush As Brush = SystemBrushes.MenuText
        If Not Me.Enabled Then
            lobjTextBrush = SystemBrushes.GrayText
        ElseIf lblnSelected Then
            lobjTextBrush = SystemBrushes.HighlightText
        End If
        Dim lobjFormat As StringFormat = GetTextFormat()
        If IsTopLevel Then
            lobjFormat.Alignment = StringAlignment.Center
            e.Graphics.DrawString(Me.Text, SystemInformation.MenuFont, lobjTextBrush, RectangleF.op_Implicit(lobjBounds), lobjFormat)
            Exit Sub
        End If
        If Me.Checked Then
            ' Centred vertically: in a 20-pixel row the glyph top is (20 - 16) \ 2 = 2 pixels
            ' down.
            ControlPaint.DrawMenuGlyph(e.Graphics, lobjBounds.Left + 2, lobjBounds.Top + (lobjBounds.Height - 16) \ 2, 16, 16, MenuGlyph.Checkmark)
        ElseIf Not mobjImage Is Nothing Then
            e.Graphics.DrawImage(mobjImage, lobjBounds.Left + 2, lobjBounds.Top + (lobjBounds.Height - 16) \ 2, 16, 16)
        End If
        ' The caption starts 22 pixels in, past the 2 + 16 pixel glyph slot, and ends 4 pixels
        ' short of the right edge.
        Dim lobjTextBounds As New RectangleF(lobjBounds.Left + 22, lobjBounds.Top, lobjBounds.Width - 26, lobjBounds.Height)
        e.Graphics.DrawString(Me.Text, SystemInformation.MenuFont, lobjTextBrush, lobjTextBounds, lobjFormat)
        ' The same rectangle, far-aligned, puts the shortcut at its right edge; an empty
        ' ShortcutText draws nothing.
        lobjFormat.Alignment = StringAlignment.Far
        e.Graphics.DrawString(ShortcutText, SystemInformation.MenuFont, lobjTextBrush, lobjTextBounds, lobjFormat)
    End Sub

End Class
