' Code for the chart form that colors the price and volume series, reads those colors back as
' text, switches chart-type menus on or off by which series checkboxes are ticked, and shows data
' values when the user points at or selects a point. Series numbering depends on the checkboxes:
' with price ticked, series 1 is price and series 2 is volume; with price unticked, series 1 is
' volume. Colors live in the CurrentPriceColor and CurrentVolumeColor arrays (red, green, blue at
' indices 0 to 2). MSChart1_SeriesSelected writes those arrays, and SetGetSeriesColors applies
' them to the chart or returns them. Line chart types are colored through the series pen; every
' other type is colored through the brush fill of the series' data points.
Imports MSChart20Lib

Partial Public Class frmChart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With pblnGetColors False this applies the stored or default colors and returns Nothing,
    ''' because the result is never assigned on that path. With True it returns "R,G,B|R,G,B|",
    ''' price first and volume second; for example, green price and blue volume give
    ''' "0,255,0|0,0,255|". Any exception is caught and the function returns Nothing.
    ''' </summary>
    Private Function SetGetSeriesColors(ByVal pblnGetColors As Boolean) As String
        Try
            Dim strPriceColor As String
            Dim strStrVolumeColor As String
            strPriceColor = ""
            strStrVolumeColor = ""
            With MSChart1

                If chkPrice.Checked Then

                    ' 2D and 3D line charts draw each series as a pen line, so the pen carries the
                    ' color; bar, area, step and combo types fill shapes, so the brush of
                    ' DataPoints(-1) is used for the whole series.
                    If Not .chartType = VtChChartType.VtChChartType2dLine And Not MSChart1.chartType = VtChChartType.VtChChartType3dLine Then
                        If Not pblnGetColors Then
                            ' A stored color is used only when its array exists and
                            ' mblnUseDefaultColors is off; otherwise the fixed DefaultPriceColor
                            ' components are applied.
                            If Not CurrentPriceColor Is Nothing AndAlso Not mblnUseDefaultColors Then
                                .Plot.SeriesCollection(1).DataPoints(-1).Brush.FillColor.Set(CurrentPriceColor(0), CurrentPriceColor(1), CurrentPriceColor(2))
                            Else
                                'Default Color.
                                .Plot.SeriesCollection(1).DataPoints(-1).Brush.FillColor.Set(DefaultPriceColor.Red, DefaultPriceColor.Green, DefaultPriceColor.Blue)
                            End If
                        Else
                            ' Each color becomes "R,G,B|", and the trailing bar separates it from
                            ' the next color when the strings are joined at the end.
                            strPriceColor = .Plot.SeriesCollection(1).DataPoints(-1).Brush.FillColor.Red & "," & .Plot.SeriesCollection(1).DataPoints(-1).Brush.FillColor.Green & "," & .Plot.SeriesCollection(1).DataPoints(-1).Brush.FillColor.Blue & "|"
                        End If
                    Else
                        'We care a about case of line chart, cz it is case of line series.
                        If Not pblnGetColors Then
                            If Not CurrentPriceColor Is Nothing AndAlso Not mblnUseDefaultColors Then
                                ' This is the same price-color choice as the brush branch, applied
                                ' to the line pen instead of the fill.
                                .Plot.SeriesCollection(1).Pen.VtColor.Set(CurrentPriceColor(0), CurrentPriceColor(1), CurrentPriceColor(2))
                            Else
                                'Default Color.
                                .Plot.SeriesCollection(1).Pen.VtColor.Set(DefaultPriceColor.Red, DefaultPriceColor.Green, DefaultPriceColor.Blue)
                            End If
                        Else
                            strPriceColor = .Plot.SeriesCollection(1).Pen.VtColor.Red & "," & .Plot.SeriesCollection(1).Pen.VtColor.Green & "," & .Plot.SeriesCollection(1).Pen.VtColor.Blue & "|"
                        End If
                    End If

                    ' Volume is series 2 only in this branch, where price already occupies series
                    ' 1.
                    If ChkVolume.Checked Then
                        If Not .chartType = VtChChartType.VtChChartType2dLine And Not MSChart1.chartType = VtChChartType.VtChChartType3dLine Then
                            If Not pblnGetColors Then
                                If Not CurrentVolumeColor Is Nothing AndAlso Not mblnUseDefaultColors Then
                                    .Plot.SeriesCollection(2).DataPoints(-1).Brush.FillColor.Set(CurrentVolumeColor(0), CurrentVolumeColor(1), CurrentVolumeColor(2))
                                Else
                                    'Default Color.
                                    .Plot.SeriesCollection(2).DataPoints(-1).Brush.FillColor.Set(DefaultVolumeColor.Red, DefaultVolumeColor.Green, DefaultVolumeColor.Blue)
                                End If
                            Else
                                strStrVolumeColor = .Plot.SeriesCollection(2).DataPoints(-1).Brush.FillColor.Red & "," & .Plot.SeriesCollection(2).DataPoints(-1).Brush.FillColor.Green & "," & .Plot.SeriesCollection(2).DataPoints(-1).Brush.FillColor.Blue & "|"
                            End If
                        Else
                            'We care about case of line chart.
                            If Not pblnGetColors Then
                                If Not CurrentVolumeColor Is Nothing AndAlso Not mblnUseDefaultColors Then
                                    .Plot.SeriesCollection(2).Pen.VtColor.Set(CurrentVolumeColor(0), CurrentVolumeColor(1), CurrentVolumeColor(2))
                                Else
                                    'Default Color.
                                    .Plot.SeriesCollection(2).Pen.VtColor.Set(DefaultVolumeColor.Red, DefaultVolumeColor.Green, DefaultVolumeColor.Blue)
                                End If
                            Else
                                strStrVolumeColor = .Plot.SeriesCollection(2).Pen.VtColor.Red & "," & .Plot.SeriesCollection(2).Pen.VtColor.Green & "," & .Plot.SeriesCollection(2).Pen.VtColor.Blue & "|"
                            End If

                        End If
                    End If
                Else
                    ' With price unticked, series 1 holds volume, so volume colors are applied to
                    ' or read from series 1. This branch runs even when the volume checkbox is
                    ' also unticked.
                    If Not .chartType = VtChChartType.VtChChartType2dLine And Not MSChart1.chartType = VtChChartType.VtChChartType3dLine Then
                        If Not pblnGetColors Then
                            If Not CurrentVolumeColor Is Nothing AndAlso Not mblnUseDefaultColors Then
                                .Plot.SeriesCollection(1).DataPoints(-1).Brush.FillColor.Set(CurrentVolumeColor(0), CurrentVolumeColor(1), CurrentVolumeColor(2))
                            Else
                                'Default Color.
                                .Plot.SeriesCollection(1).DataPoints(-1).Brush.FillColor.Set(DefaultVolumeColor.Red, DefaultVolumeColor.Green, DefaultVolumeColor.Blue)
                            End If
                        Else
                            strStrVolumeColor = .Plot.SeriesCollection(1).DataPoints(-1).Brush.FillColor.Red & "," & .Plot.SeriesCollection(1).DataPoints(-1).Brush.FillColor.Green & "," & .Plot.SeriesCollection(1).DataPoints(-1).Brush.FillColor.Blue & "|"
                        End If
                    Else
                        'We care about case of line chart.
                        If Not pblnGetColors Then
                            If Not CurrentVolumeColor Is Nothing AndAlso Not mblnUseDefaultColors Then
                                .Plot.SeriesCollection(1).Pen.VtColor.Set(CurrentVolumeColor(0), CurrentVolumeColor(1), CurrentVolumeColor(2))
                            Else
                                'Default Color.
                                .Plot.SeriesCollection(1).Pen.VtColor.Set(DefaultVolumeColor.Red, DefaultVolumeColor.Green, DefaultVolumeColor.Blue)
                            End If
                        Else
                            strStrVolumeColor = .Plot.SeriesCollection(1).Pen.VtColor.Red & "," & .Plot.SeriesCollection(1).Pen.VtColor.Green & "," & .Plot.SeriesCollection(1).Pen.VtColor.Blue & "|"
                        End If
                    End If
                End If

            End With
            ' In read mode, a series that is not on the chart leaves its string empty. Its stored
            ' array is used instead, or fixed values if none exist: 0,255,0 for price and 0,0,255
            ' for volume. For example, with only volume shown and no stored price color, the
            ' result starts with "0,255,0|".
            If pblnGetColors Then
                If strPriceColor = "" Then
                    If Not CurrentPriceColor Is Nothing Then
                        strPriceColor = CurrentPriceColor(0) & "," & CurrentPriceColor(1) & "," & CurrentPriceColor(2) & "|"
                    Else
                        strPriceColor = "0" & "," & "255" & "," & "0" & "|"
                    End If
                End If
                If strStrVolumeColor = "" Then
                    If Not CurrentVolumeColor Is Nothing Then
                        strStrVolumeColor = CurrentVolumeColor(0) & "," & CurrentVolumeColor(1) & "," & CurrentVolumeColor(2) & "|"
                    Else
                        strStrVolumeColor = "0" & "," & "0" & "," & "255" & "|"
                    End If
                End If
                ' Price always comes before volume, so a caller splitting on "|" gets price as the
                ' first color and volume as the second.
                SetGetSeriesColors = strPriceColor & strStrVolumeColor
                Exit Function
            End If
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' When both price and volume are ticked, the single chart-type items in the main and context
    ''' menus are disabled and the two combine items are enabled. Any other checkbox state does the
    ''' reverse.
    ''' </summary>
    Private Sub EnableDisableChartMenus()
        Dim blnEnableIndividual As Boolean = True
        If chkPrice.Checked AndAlso ChkVolume.Checked Then
            blnEnableIndividual = False
        End If
        Mnu2dBar.Enabled = blnEnableIndividual
        Mnu3dBar.Enabled = blnEnableIndividual
        Mnu2dLine.Enabled = blnEnableIndividual
        Mnu3dLine.Enabled = blnEnableIndividual
        Mnu2dArea.Enabled = blnEnableIndividual
        Mnu3dArea.Enabled = blnEnableIndividual
        Mnu2dStep.Enabled = blnEnableIndividual
        Mnu3dStep.Enabled = blnEnableIndividual
        Mnu2dCombo.Enabled = blnEnableIndividual
        Mnu3dCombo.Enabled = blnEnableIndividual
        MnuStatLine.Enabled = blnEnableIndividual
        '///////////////////////////////////////Context Menu
        mnuChartTypeCombine.Enabled = Not blnEnableIndividual
        MnuChart2DBar.Enabled = blnEnableIndividual
        MnuChart3DBar.Enabled = blnEnableIndividual
        MnuChart2DLine.Enabled = blnEnableIndividual
        MnuChart3DLine.Enabled = blnEnableIndividual
        MnuChart2DArea.Enabled = blnEnableIndividual
        MnuChart3DArea.Enabled = blnEnableIndividual
        MnuChart2DStep.Enabled = blnEnableIndividual
        MnuChart3DStep.Enabled = blnEnableIndividual
        MnuChart2DCombo.Enabled = blnEnableIndividual
        MnuChart3DCombo.Enabled = blnEnableIndividual
        mnuChartCombine.Enabled = Not blnEnableIndividual
    End Sub

    ''' <summary>
    ''' Every statistic line on series 1 gets the null pen style, which hides them all, and the
    ''' Y-axis guide line is turned on. Other series are not touched.
    ''' </summary>
    Private Sub ShowHideStatLine()
        With MSChart1.Plot.SeriesCollection(1).StatLine
            .Style(VtChStats.VtChStatsMaximum) = VtPenStyle.VtPenStyleNull
            .Style(VtChStats.VtChStatsMean) = VtPenStyle.VtPenStyleNull
            .Style(VtChStats.VtChStatsMinimum) = VtPenStyle.VtPenStyleNull
            .Style(VtChStats.VtChStatsRegression) = VtPenStyle.VtPenStyleNull
            .Style(VtChStats.VtChStatsStddev) = VtPenStyle.VtPenStyleNull
        End With
        MSChart1.Plot.SeriesCollection(1).ShowGuideLine(VtChAxisId.VtChAxisIdY) = True
    End Sub

    ''' <summary>
    ''' Function to calculate particular percentage value 
    ''' depeding upon max and min value
    ''' </summary>
    ''' <param name="pintMinVal"></param>
    ''' <param name="pintMaxVal"></param>
    ''' <param name="pintPercentage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CalCulateRatio(ByVal pintMinVal As Double, ByVal pintMaxVal As Double, ByVal pintPercentage As Short) As Double
        ' The result is the given percent of the min-to-max range, rounded up. For example, min
        ' 10, max 55 and 10 percent give 45 * 0.1 = 4.5, which becomes 5. The "/" operator divides
        ' as floating point, so 10/100 is 0.1 rather than 0. If min exceeds max, the negative
        ' result rounds toward zero, so -4.5 becomes -4.
        CalCulateRatio = Math.Ceiling((pintMaxVal - pintMinVal) * (pintPercentage / 100))
    End Function


    ''' <summary>
    ''' Before the color dialog opens, every series gets a light-blue regression statistic line of
    ''' width 2 with a dotted minimum style, and check4IpStates runs once per series. These changes
    ''' stay in place even if the user then cancels the dialog.
    ''' </summary>
    Private Sub MSChart1_SeriesSelected(ByVal sender As Object, ByVal e As AxMSChart20Lib._DMSChartEvents_SeriesSelectedEvent) Handles MSChart1.SeriesSelected
        For i = 1 To MSChart1.Plot.SeriesCollection.Count
            With Me.MSChart1.Plot.SeriesCollection(i).StatLine
                .VtColor.Set(128, 128, 255)
                .Flag = VtChStats.VtChStatsRegression
                .Style(VtChStats.VtChStatsMinimum) = VtPenStyle.VtPenStyleDotted
                .Width = 2
            End With
            check4IpStates()
        Next
        With dlgchart
            If .ShowDialog <> DialogResult.OK Then '//Exit unless user confirms the color Box.
                Exit Sub
            End If
            ' The color components of the dialog are bytes in the range 0 to 255, widened to Short
            ' before being passed to the chart's color setters.
            Dim intRed As Short = .Color.R
            Dim intGreen As Short = .Color.G
            Dim intBlue As Short = .Color.B
            '//for Future approch it will be more convinient if we store Green, Blue and red color part sepratedly in db, as our need in future might be totally different.
            If Not MSChart1.chartType = VtChChartType.VtChChartType2dLine And Not MSChart1.chartType = VtChChartType.VtChChartType3dLine Then
                MSChart1.Plot.SeriesCollection(e.series).DataPoints(-1).Brush.FillColor.Set(intRed, intGreen, intBlue)
            Else
                MSChart1.Plot.SeriesCollection(e.series).Pen.VtColor.Set(intRed, intGreen, intBlue)
            End If
            ' The selected series is recorded only after the user confirms a color.
            mintSelectedSeries = e.series
            ' Stored colors follow the checkbox layout: series 1 is price only when price is
            ' ticked, and any other series number is treated as volume. ReDim with bound 2 creates
            ' a fresh three-element array, so the old values are discarded before the new ones are
            ' written.
            If e.series = 1 Then
                If chkPrice.Checked Then
                    ReDim CurrentPriceColor(2)
                    CurrentPriceColor(0) = intRed
                    CurrentPriceColor(1) = intGreen
                    CurrentPriceColor(2) = intBlue
                Else
                    ReDim CurrentVolumeColor(2)
                    CurrentVolumeColor(0) = intRed
                    CurrentVolumeColor(1) = intGreen
                    CurrentVolumeColor(2) = intBlue
                End If
            Else
                ReDim CurrentVolumeColor(2)
                CurrentVolumeColor(0) = intRed
                CurrentVolumeColor(1) = intGreen
                CurrentVolumeColor(2) = intBlue
            End If
        End With
    End Sub

    Private Sub MSChart1_PointSelected(ByVal sender As System.Object, ByVal e As AxMSChart20Lib._DMSChartEvents_PointSelectedEvent) Handles MSChart1.PointSelected
        If Not mobjRecordHelper Is Nothing Then
            ' The record helper is read at row dataPoint + 1. Column 0 supplies the time, column 1
            ' the LTP and column 2 the volume.
            Dim strToolTip As String = "Time :" & mobjRecordHelper.getField(e.dataPoint + 1, 0)
            ' Series 1 shows LTP when price is ticked, otherwise volume. Series 2 adds volume only
            ' while the volume checkbox is ticked. Any other series number gets the time line
            ' alone.
            If e.series = 1 Then
                If chkPrice.Checked Then
                    strToolTip &= vbCrLf & "LTP :" & mobjRecordHelper.getField(e.dataPoint + 1, 1)
                ElseIf ChkVolume.Checked Then
                    strToolTip &= vbCrLf & "Volume :" & mobjRecordHelper.getField(e.dataPoint + 1, 2)
                End If
            ElseIf e.series = 2 Then
                If ChkVolume.Checked Then
                    strToolTip &= vbCrLf & "Volume :" & mobjRecordHelper.getField(e.dataPoint + 1, 2)
                End If
            End If
            MyToolTip.SetToolTip(MSChart1, strToolTip)
        End If
        ' The custom balloon tooltip is switched off whenever a point is clicked, so only the
        ' standard tooltip built above stays active.
        If MyCustomToolTip.Enabled Then
            MyCustomToolTip.Enabled = False
        End If
        If e.dataPoint = 0 Then
            MyCustomToolTip.SetBalloonText(MSChart1, "sdsd")
        End If
    End Sub

    Private Sub MSChart1_MouseMoveEvent(ByVal sender As Object, ByVal e As AxMSChart20Lib._DMSChartEvents_MouseMoveEvent) Handles MSChart1.MouseMoveEvent
        ' Get Screen coordinates of mouse
        Try
            Dim strText As String = "LTP: "
            Dim sngX, sngY As Double
            Dim lngVert As Integer
            Dim lngHorz, lngElement As Integer
            Dim lngIndex3, lngIndex4 As Integer

            ' TwipsToChartPart works in twips, so the mouse position, which arrives in pixels, is
            ' converted first.
            sngX = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(e.x)
            sngY = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(e.y)

            ' Returns valid X and Y if mouse is over the Graph background'
            MSChart1.SelectPart(VtChPartType.VtChPartTypePlot, 0, 0, 0, 0)
            MSChart1.TwipsToChartPart(sngX, sngY, lngVert, lngHorz, lngElement, lngIndex3, lngIndex4)
            ' Loop through columns until a hit occurs.
            Dim i As Integer
            ' A match needs the first hit-test output to equal 5 and the second to equal the loop
            ' index. Each non-matching pass resets the cursor to the default, and a match sets the
            ' cross cursor and leaves the loop. With no match, the cursor ends as the default;
            ' with mintRowCount at 0, the loop does not run and the cursor is left unchanged.
            For i = 1 To mintRowCount
                If (lngVert = 5) And (lngHorz = i) Then
                    MSChart1.SelectPart(VtChPartType.VtChPartTypePoint, i, 0, 0, 0)
                    'Use your own custom icon (cursor) here instead of crHand
                    Me.Cursor = Cursors.Cross
                    ' Return Column and Row of element 0 under the mouse.

                    MSChart1.TwipsToChartPart(sngX, sngY, lngVert, lngHorz, lngElement, lngIndex3, lngIndex4)
                    ' After the point is selected, a second hit test gives the column and element
                    ' under the mouse. Both must be nonzero before they become Column and Row,
                    ' because those two properties decide what Data, RowLabel and ColumnLabel
                    ' return below.
                    If Not (lngHorz = 0) And Not (lngElement = 0) Then
                        MSChart1.Column = lngHorz
                        MSChart1.Row = lngElement
                        ' Display Column and Row.
                        'Show a label containing the data values'
                        lblDataValues.BringToFront()
                        lblDataValues.Left = MSChart1.Left + 5
                        lblDataValues.Top = MSChart1.Top + 5
                        ' Volume values go through FormatNumber with four decimals and no leading
                        ' zero, and then have the group separator commas removed. For example,
                        ' 12345.6 becomes "12,345.6000" and then "12345.6000", and 0.5 becomes
                        ' ".5000". The label and the balloon get the same text, except that the
                        ' balloon puts the time on a second line.
                        If MSChart1.ColumnLabel = "C2" Then 'This is case of  C2/Volume.
                            strText = "Volume: "
                            lblDataValues.Text = strText & FormatNumber(MSChart1.Data, 4, TriState.False).Replace(",", "") & "  Time: " & MSChart1.RowLabel
                            MyCustomToolTip.SetBalloonText(MSChart1, strText & FormatNumber(MSChart1.Data, 4, TriState.False).Replace(",", "") & vbCrLf & "Time: " & MSChart1.RowLabel)
                        ElseIf ChkVolume.Checked AndAlso Not chkPrice.Checked Then
                            strText = "Volume: "
                            lblDataValues.Text = strText & FormatNumber(MSChart1.Data, 4, TriState.False).Replace(",", "") & "  Time: " & MSChart1.RowLabel
                            MyCustomToolTip.SetBalloonText(MSChart1, strText & FormatNumber(MSChart1.Data, 4, TriState.False).Replace(",", "") & vbCrLf & "Time: " & MSChart1.RowLabel)
                        Else
                            ' Price values are shown exactly as the chart holds them, without the
                            ' four-decimal formatting used for volume.
                            lblDataValues.Text = strText & MSChart1.Data & "  Time: " & MSChart1.RowLabel
                            MyCustomToolTip.SetBalloonText(MSChart1, strText & MSChart1.Data & vbCrLf & "Time: " & MSChart1.RowLabel)
                        End If

                    End If
                    Exit For
                Else
                    Me.Cursor = Cursors.Default
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Reloads the settings and shows the chart series accordingly.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefreshChart()
        LoadInitialSettings()
        ShowHideChartsOptions(True)
    End Sub


End Class
