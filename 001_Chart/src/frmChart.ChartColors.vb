' Applies the color scheme to an MSChart control: the plot wall, the backdrop, the major grid
' lines, the axis titles, lines and labels, the footnote, the legend and, through
' SetGetSeriesColors(False), the series. For each element a Current*Color array is used when it is
' not Nothing and mblnUseDefaultColors is off; otherwise the matching Default*Color's Red, Green
' and Blue values are used. While label colors are being set, check4IpStates runs after each label
' so that queued user input can be handled partway through.
Imports System.Reflection
Imports MSChart20Lib

Partial Public Class frmChart
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each element is decided on its own. For example, if CurrentWallColor is set but
    ''' CurrentGridsColor is Nothing, the wall gets the custom color and the grids get the default.
    ''' Setting mblnUseDefaultColors overrides every Current array in this method.
    ''' </summary>
    Private Sub SetChartColors()
        ' The wall brush style is set to solid before the If, so it applies in both branches.
        MSChart1.Plot.Wall.Brush.Style = VtBrushStyle.VtBrushStyleSolid
        If (Not CurrentWallColor Is Nothing) AndAlso Not mblnUseDefaultColors Then
            ' A Current*Color array holds red, green and blue at indexes 0, 1 and 2, so it needs
            ' at least three elements.
            MSChart1.Plot.Wall.Brush.FillColor.Set(CurrentWallColor(0), CurrentWallColor(1), CurrentWallColor(2))
        Else
            MSChart1.Plot.Wall.Brush.FillColor.Set(DefaultWallColor.Red, DefaultWallColor.Green, DefaultWallColor.Blue)
        End If
        If (Not CurrentBackDropColor Is Nothing) AndAlso Not mblnUseDefaultColors Then
            MSChart1.Backdrop.Fill.Brush.FillColor.Set(CurrentBackDropColor(0), CurrentBackDropColor(1), CurrentBackDropColor(2))
        Else
            MSChart1.Backdrop.Fill.Brush.FillColor.Set(DefaultBackDropColor.Red, DefaultBackDropColor.Green, DefaultBackDropColor.Blue)
        End If
        ' The fill style is set to brush in both branches, so the brush color set just above is
        ' what fills the backdrop.
        MSChart1.Backdrop.Fill.Style = VtFillStyle.VtFillStyleBrush
        If (Not CurrentGridsColor Is Nothing) AndAlso Not mblnUseDefaultColors Then
            ' One grid color is applied to the major grid pens of the X, Y and secondary Y (Y2)
            ' axes. Minor grid pens are left unchanged here.
            MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX, Missing.Value).AxisGrid.MajorPen.VtColor.Set(CurrentGridsColor(0), CurrentGridsColor(1), CurrentGridsColor(2))
            MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY, Missing.Value).AxisGrid.MajorPen.VtColor.Set(CurrentGridsColor(0), CurrentGridsColor(1), CurrentGridsColor(2))
            MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY2, Missing.Value).AxisGrid.MajorPen.VtColor.Set(CurrentGridsColor(0), CurrentGridsColor(1), CurrentGridsColor(2))
        Else
            MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX, Missing.Value).AxisGrid.MajorPen.VtColor.Set(DefaultGridsColor.Red, DefaultGridsColor.Green, DefaultGridsColor.Blue)
            MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY, Missing.Value).AxisGrid.MajorPen.VtColor.Set(DefaultGridsColor.Red, DefaultGridsColor.Green, DefaultGridsColor.Blue)
            MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY2, Missing.Value).AxisGrid.MajorPen.VtColor.Set(DefaultGridsColor.Red, DefaultGridsColor.Green, DefaultGridsColor.Blue)
        End If
        ' The axis color covers three things on all three axes: the title font, the axis line pen
        ' and the font of each label.
        If (Not currentAxisColor Is Nothing) AndAlso Not mblnUseDefaultColors Then
            MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX, Missing.Value).AxisTitle.VtFont.VtColor.Set(currentAxisColor(0), currentAxisColor(1), currentAxisColor(2))
            MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY, Missing.Value).AxisTitle.VtFont.VtColor.Set(currentAxisColor(0), currentAxisColor(1), currentAxisColor(2))
            MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY2, Missing.Value).AxisTitle.VtFont.VtColor.Set(currentAxisColor(0), currentAxisColor(1), currentAxisColor(2))
            MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX, Missing.Value).Pen.VtColor.Set(currentAxisColor(0), currentAxisColor(1), currentAxisColor(2))
            MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY, Missing.Value).Pen.VtColor.Set(currentAxisColor(0), currentAxisColor(1), currentAxisColor(2))
            MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY2, Missing.Value).Pen.VtColor.Set(currentAxisColor(0), currentAxisColor(1), currentAxisColor(2))
            Dim MyLabel As MSChart20Lib.Label
            ' check4IpStates runs after each label is colored, so queued input can be processed
            ' between labels.
            For Each MyLabel In MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX, Missing.Value).Labels
                MyLabel.VtFont.VtColor.Set(currentAxisColor(0), currentAxisColor(1), currentAxisColor(2))
                check4IpStates()
            Next
            For Each MyLabel In MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY, Missing.Value).Labels
                MyLabel.VtFont.VtColor.Set(currentAxisColor(0), currentAxisColor(1), currentAxisColor(2))
                check4IpStates()
            Next
            For Each MyLabel In MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY2, Missing.Value).Labels
                MyLabel.VtFont.VtColor.Set(currentAxisColor(0), currentAxisColor(1), currentAxisColor(2))
                check4IpStates()
            Next
        Else
            ' This default branch mirrors the custom branch above, covering the same titles, pens
            ' and label loops.
            MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX, Missing.Value).AxisTitle.VtFont.VtColor.Set(DefaultAxisColor.Red, DefaultAxisColor.Green, DefaultAxisColor.Blue)
            MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY, Missing.Value).AxisTitle.VtFont.VtColor.Set(DefaultAxisColor.Red, DefaultAxisColor.Green, DefaultAxisColor.Blue)
            MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY2, Missing.Value).AxisTitle.VtFont.VtColor.Set(DefaultAxisColor.Red, DefaultAxisColor.Green, DefaultAxisColor.Blue)
            MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX, Missing.Value).Pen.VtColor.Set(DefaultAxisColor.Red, DefaultAxisColor.Green, DefaultAxisColor.Blue)
            MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY, Missing.Value).Pen.VtColor.Set(DefaultAxisColor.Red, DefaultAxisColor.Green, DefaultAxisColor.Blue)
            MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY2, Missing.Value).Pen.VtColor.Set(DefaultAxisColor.Red, DefaultAxisColor.Green, DefaultAxisColor.Blue)
            Dim MyLabel As MSChart20Lib.Label
            For Each MyLabel In MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX, Missing.Value).Labels
                MyLabel.VtFont.VtColor.Set(DefaultAxisColor.Red, DefaultAxisColor.Green, DefaultAxisColor.Blue)
                check4IpStates()
            Next
            For Each MyLabel In MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY, Missing.Value).Labels
                MyLabel.VtFont.VtColor.Set(DefaultAxisColor.Red, DefaultAxisColor.Green, DefaultAxisColor.Blue)
                check4IpStates()
            Next
            For Each MyLabel In MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY2, Missing.Value).Labels
                MyLabel.VtFont.VtColor.Set(DefaultAxisColor.Red, DefaultAxisColor.Green, DefaultAxisColor.Blue)
                check4IpStates()
            Next
        End If
        If (Not CurrentFootNoteColor Is Nothing) AndAlso Not mblnUseDefaultColors Then
            MSChart1.Footnote.VtFont.VtColor.Set(CurrentFootNoteColor(0), CurrentFootNoteColor(1), CurrentFootNoteColor(2))
        Else
            MSChart1.Footnote.VtFont.VtColor.Set(DefaultFootNoteColor.Red, DefaultFootNoteColor.Green, DefaultFootNoteColor.Blue)
        End If

        ' Series colors are handled separately by SetGetSeriesColors with False, after the
        ' footnote and before the legend.
        SetGetSeriesColors(False)

        ' The legend font color follows the same rule: the Current array when it is set and
        ' defaults are off, otherwise the default.
        If (Not CurrentLegendsColor Is Nothing) AndAlso Not mblnUseDefaultColors Then
            MSChart1.Legend.VtFont.VtColor.Set(CurrentLegendsColor(0), CurrentLegendsColor(1), CurrentLegendsColor(2))
        Else
            MSChart1.Legend.VtFont.VtColor.Set(DefaultLegendsColor.Red, DefaultLegendsColor.Green, DefaultLegendsColor.Blue)
        End If
    End Sub

    ''' <summary>
    ''' Calls DoEvents only when GetInputState reports pending input, which avoids a DoEvents call
    ''' on every label when nothing is waiting. Because DoEvents can run other event handlers, code
    ''' reached that way may run while SetChartColors is only partly through.
    ''' </summary>
    Private Sub check4IpStates()
        Dim lngResult As Integer
        lngResult = GetInputState()
        ' A zero result means no input is pending, so the message loop is not pumped.
        If lngResult = 0 Then Exit Sub
        System.Windows.Forms.Application.DoEvents()
    End Sub
End Class
