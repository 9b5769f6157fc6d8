' A combo box with a custom-drawn drop button and parent-driven styling. After the base handles
' each window message, WndProc catches WM_PAINT (&HF) and draws over the control: a white outline,
' a white drop-button area and an arrow that is dark grey while the list is open and black
' otherwise. The back colour is forced to white, or light grey while disabled. Fore colour and a
' regular-style font follow the parent, and the fore colour falls back to black when it would
' match the background. KeyPress blocks '|' and '~'.
Option Strict On

Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Public Class cmpCombobox

    ' Brushes for the arrow
    Private ArrowBrush As Brush = New SolidBrush(Color.Black)
    ''' <summary>
    ''' Kept for the control's lifetime. ArrowBrush, by contrast, is recreated and disposed on every
    ''' paint.
    ''' </summary>
    Private DropButtonBrush As Brush = New SolidBrush(Color.White)

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The base runs first so the custom drawing lands on top of its painting.
        MyBase.WndProc(m)

        Dim g As Graphics
        Dim grPath As GraphicsPath
        Dim Rect As Rectangle
        Dim Point, Point2, Point3 As PointF
        Dim ArrowPen As Pen

        Select Case m.Msg
            Case &HF

                ' Draws straight onto the window rather than through PaintEventArgs; the Graphics
                ' is disposed at the end of this branch.
                g = CreateGraphics()
                ArrowPen = New Pen(Color.White, 0)
                g.DrawRectangle(ArrowPen, ClientRectangle)

                ' For Width 121 and Height 21 this is x=100, y=2, 18 wide, 17 tall.
                Rect = New Rectangle(Width - 21, 2, 18, Height - 4)
                g.FillRectangle(DropButtonBrush, Rect)

                grPath = New GraphicsPath()
                ' For Width 121 and Height 21 the points are (104, 8), (113, 8) and (109, 12.5).
                ' The "/" operator keeps half pixels. FillPath closes the two lines into a
                ' triangle.
                Point = New PointF(CType((Width - 17), Single), CType(((Height - 5) / 2), Single))
                Point2 = New PointF(CType((Width - 8), Single), CType(((Height - 5) / 2), Single))
                Point3 = New PointF(CType((Width - 12), Single), CType(((Height + 4) / 2), Single))

                grPath.AddLine(Point, Point2)
                grPath.AddLine(Point2, Point3)

                g.SmoothingMode = SmoothingMode.HighQuality


                ' The brush is disposed and set to Nothing at the end of every paint, so it is
                ' normally Nothing here; the check covers that case.
                If ArrowBrush IsNot Nothing Then ArrowBrush.Dispose()
                If DroppedDown = True Then
                    ArrowBrush = New SolidBrush(Color.DarkGray)

                Else
                    ArrowBrush = New SolidBrush(Color.Black)

                End If

                g.FillPath(ArrowBrush, grPath)
                Rect = New Rectangle
                Point = New PointF
                Point2 = New PointF
                Point3 = New PointF
                ArrowBrush.Dispose()
                ArrowBrush = Nothing
                grPath.Dispose()
                grPath = Nothing
                g.Dispose()
                g = Nothing

                ArrowPen.Dispose()
                ArrowPen = Nothing
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' The assigned font is ignored and a regular-style copy of the parent's font is used.
    ''' </summary>
    Public Overrides Property Font() As System.Drawing.Font
        Get

            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            If (Not (Parent) Is Nothing) Then

                MyBase.Font = New Font(Parent.Font, FontStyle.Regular)

            End If

        End Set
    End Property


    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If (Not (Parent) Is Nothing) Then

            MyBase.ForeColor = Parent.ForeColor
            MyBase.BackColor = Color.White
            ' Compares ARGB values rather than Color objects, so a named White and an equal
            ' unnamed white count as a match. A white parent fore colour therefore becomes black.
            If MyBase.ForeColor.ToArgb = MyBase.BackColor.ToArgb Then
                MyBase.ForeColor = Color.Black
            End If

            MyBase.Font = New Font(Parent.Font, FontStyle.Regular)

        End If

        MyBase.OnParentChanged(e)

    End Sub

    Protected Overrides Sub OnParentForeColorChanged(ByVal e As System.EventArgs)
        If (Not (Parent) Is Nothing) Then

            MyBase.ForeColor = Parent.ForeColor
            If MyBase.ForeColor.ToArgb = MyBase.BackColor.ToArgb Then
                MyBase.ForeColor = Color.Black
            End If

        End If

        MyBase.OnParentForeColorChanged(e)
    End Sub

    Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)
        If (Not (Parent) Is Nothing) Then

            MyBase.Font = New Font(Parent.Font, FontStyle.Regular)

        End If
        MyBase.OnParentFontChanged(e)

    End Sub

    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)

        If (Not (Parent) Is Nothing) Then
            ' Ignores the parent's new colour and resets to white.
            MyBase.BackColor = Color.White

        End If
        MyBase.OnParentBackColorChanged(e)
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = "|" OrElse e.KeyChar = "~" Then
            ' Handled is set before the base raises KeyPress, so subscribers such as
            ' AutoCompleteTextBox see it already True.
            e.Handled = True

        End If
        MyBase.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)

        ' Enabled shows white and disabled shows light grey, set through MyBase.
        If Me.Enabled Then
            MyBase.BackColor = Color.White
        Else
            MyBase.BackColor = Color.LightGray
        End If


        MyBase.OnEnabledChanged(e)
    End Sub
End Class
