' Stand-in for the MSChart20Lib object model (mschrt20.ocx is not to be had): colours, pens,
' brushes, fonts, backdrop, wall, legend, footnote and axes, with the members the chart code calls.
' Each keeps what is set; the ones the plain drawing shows ask the chart to repaint.
Imports AxMSChart20Lib

Public Class VtColor
    Private ReadOnly mobjChart As AxMSChart
    Private mshtRed, mshtGreen, mshtBlue As Short

    Friend Sub New(ByVal pobjChart As AxMSChart, ByVal pobjColor As Color)
        mobjChart = pobjChart
        mshtRed = pobjColor.R
        mshtGreen = pobjColor.G
        mshtBlue = pobjColor.B
    End Sub

    Public Sub [Set](ByVal Red As Short, ByVal Green As Short, ByVal Blue As Short)
        mshtRed = Red
        mshtGreen = Green
        mshtBlue = Blue
        mobjChart.Redraw()
    End Sub

    Public ReadOnly Property Red() As Short
        Get
            Return mshtRed
        End Get
    End Property

    Public ReadOnly Property Green() As Short
        Get
            Return mshtGreen
        End Get
    End Property

    Public ReadOnly Property Blue() As Short
        Get
            Return mshtBlue
        End Get
    End Property

    Friend Function ToColor() As Color
        Return Color.FromArgb(mshtRed And 255, mshtGreen And 255, mshtBlue And 255)
    End Function
End Class

Public Class Brush
    Private ReadOnly mobjChart As AxMSChart
    Private menmStyle As VtBrushStyle
    Private ReadOnly mobjFillColor As VtColor

    Friend Sub New(ByVal pobjChart As AxMSChart, ByVal penmStyle As VtBrushStyle, ByVal pobjColor As Color)
        mobjChart = pobjChart
        menmStyle = penmStyle
        mobjFillColor = New VtColor(pobjChart, pobjColor)
    End Sub

    Public Property Style() As VtBrushStyle
        Get
            Return menmStyle
        End Get
        Set(ByVal Value As VtBrushStyle)
            menmStyle = Value
            mobjChart.Redraw()
        End Set
    End Property

    Public ReadOnly Property FillColor() As VtColor
        Get
            Return mobjFillColor
        End Get
    End Property
End Class

Public Class Pen
    Private ReadOnly mobjChart As AxMSChart
    Private menmStyle As VtPenStyle = VtPenStyle.VtPenStyleSolid
    Private ReadOnly mobjVtColor As VtColor

    Friend Sub New(ByVal pobjChart As AxMSChart, ByVal pobjColor As Color)
        mobjChart = pobjChart
        mobjVtColor = New VtColor(pobjChart, pobjColor)
    End Sub

    Public Property Style() As VtPenStyle
        Get
            Return menmStyle
        End Get
        Set(ByVal Value As VtPenStyle)
            menmStyle = Value
            mobjChart.Redraw()
        End Set
    End Property

    Public ReadOnly Property VtColor() As VtColor
        Get
            Return mobjVtColor
        End Get
    End Property
End Class

Public Class VtFont
    Private ReadOnly mobjVtColor As VtColor
    Public Property Name() As String = "Arial"
    Public Property Size() As Single = 8
    Public Property Effect() As Integer

    Friend Sub New(ByVal pobjChart As AxMSChart)
        mobjVtColor = New VtColor(pobjChart, Color.Black)
    End Sub

    Public ReadOnly Property VtColor() As VtColor
        Get
            Return mobjVtColor
        End Get
    End Property
End Class

Public Class Location
    Private ReadOnly mobjChart As AxMSChart
    Private menmLocationType As VtChLocationType

    Friend Sub New(ByVal pobjChart As AxMSChart, ByVal penmLocationType As VtChLocationType)
        mobjChart = pobjChart
        menmLocationType = penmLocationType
    End Sub

    Public Property LocationType() As VtChLocationType
        Get
            Return menmLocationType
        End Get
        Set(ByVal Value As VtChLocationType)
            menmLocationType = Value
            mobjChart.Redraw()
        End Set
    End Property
End Class

Public Class TextLayout
    Public Property Orientation() As VtOrientation
End Class

Public Class Frame
    Public Property Style() As VtFrameStyle
End Class

Public Class Shadow
    Public Property Style() As VtShadowStyle
End Class

Public Class Fill
    Private ReadOnly mobjChart As AxMSChart
    Private menmStyle As VtFillStyle
    Private ReadOnly mobjBrush As Brush

    Friend Sub New(ByVal pobjChart As AxMSChart)
        mobjChart = pobjChart
        mobjBrush = New Brush(pobjChart, VtBrushStyle.VtBrushStyleSolid, Color.White)
    End Sub

    Public Property Style() As VtFillStyle
        Get
            Return menmStyle
        End Get
        Set(ByVal Value As VtFillStyle)
            menmStyle = Value
            mobjChart.Redraw()
        End Set
    End Property

    Public ReadOnly Property Brush() As Brush
        Get
            Return mobjBrush
        End Get
    End Property
End Class

Public Class Backdrop
    Public ReadOnly Property Fill() As Fill
    Public ReadOnly Property Frame() As New Frame
    Public ReadOnly Property Shadow() As New Shadow

    Friend Sub New(ByVal pobjChart As AxMSChart)
        Fill = New Fill(pobjChart)
    End Sub
End Class

Public Class Wall
    Public ReadOnly Property Brush() As Brush
    Public ReadOnly Property Pen() As Pen

    Friend Sub New(ByVal pobjChart As AxMSChart)
        Brush = New Brush(pobjChart, VtBrushStyle.VtBrushStyleNull, Color.White)
        Pen = New Pen(pobjChart, Color.Black)
    End Sub
End Class

Public Class View3d
    Public Property Rotation() As Single = 30
    Public Property Elevation() As Single = 30

    Public Sub [Set](ByVal Rotation As Single, ByVal Elevation As Single)
        Me.Rotation = Rotation
        Me.Elevation = Elevation
    End Sub
End Class

Public Class Legend
    Public ReadOnly Property Location() As Location
    Public ReadOnly Property VtFont() As VtFont

    Friend Sub New(ByVal pobjChart As AxMSChart)
        Location = New Location(pobjChart, VtChLocationType.VtChLocationTypeRight)
        VtFont = New VtFont(pobjChart)
    End Sub
End Class

Public Class Footnote
    Private ReadOnly mobjChart As AxMSChart
    Private mstrText As String = ""
    Public ReadOnly Property Location() As Location
    Public ReadOnly Property VtFont() As VtFont

    Friend Sub New(ByVal pobjChart As AxMSChart)
        mobjChart = pobjChart
        Location = New Location(pobjChart, VtChLocationType.VtChLocationTypeBottom)
        VtFont = New VtFont(pobjChart)
    End Sub

    Public Property Text() As String
        Get
            Return mstrText
        End Get
        Set(ByVal Value As String)
            mstrText = Value
            mobjChart.Redraw()
        End Set
    End Property
End Class

Public Class AxisTitle
    Private ReadOnly mobjChart As AxMSChart
    Private mstrText As String = ""
    Public ReadOnly Property VtFont() As VtFont
    Public ReadOnly Property TextLayout() As New TextLayout

    Friend Sub New(ByVal pobjChart As AxMSChart)
        mobjChart = pobjChart
        VtFont = New VtFont(pobjChart)
    End Sub

    Public Property Text() As String
        Get
            Return mstrText
        End Get
        Set(ByVal Value As String)
            mstrText = Value
            mobjChart.Redraw()
        End Set
    End Property
End Class

Public Class ValueScale
    Private ReadOnly mobjChart As AxMSChart
    Private mblnAuto As Boolean = True
    Private mdblMinimum, mdblMaximum As Double
    Private mshtMajorDivision As Short = 5
    Private mshtMinorDivision As Short

    Friend Sub New(ByVal pobjChart As AxMSChart)
        mobjChart = pobjChart
    End Sub

    Public Property Auto() As Boolean
        Get
            Return mblnAuto
        End Get
        Set(ByVal Value As Boolean)
            mblnAuto = Value
            mobjChart.Redraw()
        End Set
    End Property

    Public Property Minimum() As Double
        Get
            Return mdblMinimum
        End Get
        Set(ByVal Value As Double)
            ' Setting Minimum here only stores the value and leaves Auto as it was. In MSChart,
            ' setting Minimum, Maximum, MajorDivision or MinorDivision on a value scale also sets
            ' Auto to False.
            mdblMinimum = Value
            mobjChart.Redraw()
        End Set
    End Property

    Public Property Maximum() As Double
        Get
            Return mdblMaximum
        End Get
        Set(ByVal Value As Double)
            mdblMaximum = Value
            mobjChart.Redraw()
        End Set
    End Property

    Public Property MajorDivision() As Short
        Get
            Return mshtMajorDivision
        End Get
        Set(ByVal Value As Short)
            mshtMajorDivision = Value
            mobjChart.Redraw()
        End Set
    End Property

    Public Property MinorDivision() As Short
        Get
            Return mshtMinorDivision
        End Get
        Set(ByVal Value As Short)
            mshtMinorDivision = Value
        End Set
    End Property
End Class

Public Class CategoryScale
    Public Property Auto() As Boolean = True
End Class

Public Class AxisGrid
    Public ReadOnly Property MajorPen() As Pen

    Friend Sub New(ByVal pobjChart As AxMSChart)
        MajorPen = New Pen(pobjChart, Color.Silver)
        MajorPen.Style = VtPenStyle.VtPenStyleNull
    End Sub
End Class

Public Class Label
    Public Property Format() As String = ""
    Public ReadOnly Property VtFont() As VtFont

    Friend Sub New(ByVal pobjChart As AxMSChart)
        VtFont = New VtFont(pobjChart)
    End Sub
End Class

''' <summary>
''' The label levels of an axis; the plain chart keeps one level, as MSChart does by default.
''' </summary>
Public Class Labels
    Implements IEnumerable

    Private ReadOnly mobjLabels As New List(Of Label)

    Friend Sub New(ByVal pobjChart As AxMSChart)
        mobjLabels.Add(New Label(pobjChart))
    End Sub

    Default Public ReadOnly Property Item(ByVal LabelIndex As Short) As Label
        Get
            Return mobjLabels(LabelIndex - 1)
        End Get
    End Property

    Public ReadOnly Property Count() As Short
        Get
            Return CShort(mobjLabels.Count)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return mobjLabels.GetEnumerator()
    End Function
End Class

Public Class Axis
    Public ReadOnly Property ValueScale() As ValueScale
    Public ReadOnly Property AxisTitle() As AxisTitle
    Public ReadOnly Property Labels() As Labels
    Public ReadOnly Property AxisGrid() As AxisGrid
    Public ReadOnly Property Pen() As Pen
    Public ReadOnly Property CategoryScale() As New CategoryScale

    Friend Sub New(ByVal pobjChart As AxMSChart)
        ValueScale = New ValueScale(pobjChart)
        AxisTitle = New AxisTitle(pobjChart)
        Labels = New Labels(pobjChart)
        AxisGrid = New AxisGrid(pobjChart)
        Pen = New Pen(pobjChart, Color.Black)
    End Sub
End Class
