' Stand-in for the MSChart20Lib plot, series and data-point objects (mschrt20.ocx is not to be
' had): one Series per data column of the chart, with the members the chart code calls.
Imports AxMSChart20Lib

Public Class SeriesMarker
    Public Property Show() As Boolean
End Class

Public Class StatLine
    Private ReadOnly mobjStyles As New Dictionary(Of VtChStats, VtPenStyle)
    Public ReadOnly Property VtColor() As VtColor
    Public Property Flag() As Short
    Public Property Width() As Single = 1

    Friend Sub New(ByVal pobjChart As AxMSChart)
        VtColor = New VtColor(pobjChart, Color.Black)
    End Sub

    Public Property Style(ByVal Type As VtChStats) As VtPenStyle
        Get
            Dim enmStyle As VtPenStyle = VtPenStyle.VtPenStyleSolid
            mobjStyles.TryGetValue(Type, enmStyle)
            Return enmStyle
        End Get
        Set(ByVal Value As VtPenStyle)
            mobjStyles(Type) = Value
        End Set
    End Property
End Class

Public Class DataPointLabel
    Public Property LocationType() As VtChLabelLocationType
    Public Property ValueFormat() As String = ""
    Public Property Text() As String = ""
End Class

Public Class DataPoint
    Public ReadOnly Property Brush() As Brush
    Public ReadOnly Property DataPointLabel() As New DataPointLabel

    Friend Sub New(ByVal pobjChart As AxMSChart, ByVal pobjColor As Color)
        Brush = New Brush(pobjChart, VtBrushStyle.VtBrushStyleSolid, pobjColor)
    End Sub
End Class

''' <summary>
''' Index -1 stands for every point of the series at once; other indexes are single points.
''' </summary>
Public Class DataPoints
    Private ReadOnly mobjChart As AxMSChart
    Private ReadOnly mobjAllPoints As DataPoint
    Private ReadOnly mobjPoints As New Dictionary(Of Integer, DataPoint)

    Friend Sub New(ByVal pobjChart As AxMSChart, ByVal pobjColor As Color)
        mobjChart = pobjChart
        mobjAllPoints = New DataPoint(pobjChart, pobjColor)
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As DataPoint
        Get
            If Index = -1 Then Return mobjAllPoints
            If Not mobjPoints.ContainsKey(Index) Then
                mobjPoints(Index) = New DataPoint(mobjChart, mobjAllPoints.Brush.FillColor.ToColor())
            End If
            Return mobjPoints(Index)
        End Get
    End Property
End Class

Public Class Series
    Private ReadOnly mobjChart As AxMSChart
    Private menmSeriesType As VtChSeriesType = VtChSeriesType.VtChSeriesType2dBar
    Private mstrLegendText As String = ""
    Private mblnSecondaryAxis As Boolean
    Private ReadOnly mobjGuideLines As New Dictionary(Of VtChAxisId, Boolean)
    Public ReadOnly Property Pen() As Pen
    Public ReadOnly Property StatLine() As StatLine
    Public ReadOnly Property DataPoints() As DataPoints
    Public ReadOnly Property SeriesMarker() As New SeriesMarker

    Friend Sub New(ByVal pobjChart As AxMSChart, ByVal pobjColor As Color)
        mobjChart = pobjChart
        Pen = New Pen(pobjChart, pobjColor)
        StatLine = New StatLine(pobjChart)
        DataPoints = New DataPoints(pobjChart, pobjColor)
    End Sub

    Public Property SeriesType() As VtChSeriesType
        Get
            Return menmSeriesType
        End Get
        Set(ByVal Value As VtChSeriesType)
            menmSeriesType = Value
            mobjChart.Redraw()
        End Set
    End Property

    Public Property LegendText() As String
        Get
            Return mstrLegendText
        End Get
        Set(ByVal Value As String)
            mstrLegendText = Value
            mobjChart.Redraw()
        End Set
    End Property

    Public Property SecondaryAxis() As Boolean
        Get
            Return mblnSecondaryAxis
        End Get
        Set(ByVal Value As Boolean)
            mblnSecondaryAxis = Value
            mobjChart.Redraw()
        End Set
    End Property

    Public Property ShowGuideLine(ByVal AxisID As VtChAxisId) As Boolean
        Get
            Dim blnShow As Boolean
            mobjGuideLines.TryGetValue(AxisID, blnShow)
            Return blnShow
        End Get
        Set(ByVal Value As Boolean)
            mobjGuideLines(AxisID) = Value
        End Set
    End Property

    ''' <summary>
    ''' Bar types draw as bars, the others (line, area, step) as a line through the points.
    ''' </summary>
    Friend ReadOnly Property IsBar() As Boolean
        Get
            Return menmSeriesType <= VtChSeriesType.VtChSeriesType3dClusteredBar
        End Get
    End Property
End Class

''' <summary>
''' Holds one Series per data column (1-based); a series keeps its settings while the column
''' count goes down and up again.
''' </summary>
Public Class SeriesCollection
    Implements IEnumerable

    Private Shared ReadOnly mobjPalette() As Color = {Color.Red, Color.Blue, Color.Green, Color.Orange, Color.Purple, Color.Teal}
    Private ReadOnly mobjChart As AxMSChart
    Private ReadOnly mobjSeries As New List(Of Series)

    Friend Sub New(ByVal pobjChart As AxMSChart)
        mobjChart = pobjChart
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As Series
        Get
            If Index < 1 OrElse Index > Count Then
                Throw New ArgumentOutOfRangeException("Index", "There is no series " & Index & "; the chart has " & Count & " data columns.")
            End If
            While mobjSeries.Count < Index
                mobjSeries.Add(New Series(mobjChart, mobjPalette(mobjSeries.Count Mod mobjPalette.Length)))
            End While
            Return mobjSeries(Index - 1)
        End Get
    End Property

    Public ReadOnly Property Count() As Short
        Get
            ' Counts data columns even when Plot.DataSeriesInRow is True. In MSChart that setting
            ' makes each row a series, so the series count follows the row count.
            Return mobjChart.ColumnCount
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Dim objSeries As New List(Of Series)
        For intIndex As Integer = 1 To Count
            objSeries.Add(Item(intIndex))
        Next
        Return objSeries.GetEnumerator()
    End Function
End Class

Public Class Plot
    Private ReadOnly mobjAxes As New Dictionary(Of VtChAxisId, Axis)
    Public ReadOnly Property SeriesCollection() As SeriesCollection
    Public ReadOnly Property Wall() As Wall
    Public ReadOnly Property Backdrop() As Backdrop
    Public ReadOnly Property View3d() As New View3d
    Public Property WidthToHeightRatio() As Single = 1
    Public Property DataSeriesInRow() As Boolean

    Friend Sub New(ByVal pobjChart As AxMSChart)
        SeriesCollection = New SeriesCollection(pobjChart)
        Wall = New Wall(pobjChart)
        Backdrop = New Backdrop(pobjChart)
        For Each enmAxisId As VtChAxisId In [Enum].GetValues(GetType(VtChAxisId))
            mobjAxes(enmAxisId) = New Axis(pobjChart)
        Next
    End Sub

    Public ReadOnly Property Axis(ByVal AxisID As VtChAxisId, Optional ByVal Index As Object = Nothing) As Axis
        Get
            Return mobjAxes(AxisID)
        End Get
    End Property
End Class
