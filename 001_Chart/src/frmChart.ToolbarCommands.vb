' Turns toolbar command strings into changes on the MSChart control and its surrounding panel. The
' changes include toggles, zoom and scroll through HScroll1, chart-type switches, colors picked
' from a dialog, statistic lines, and saving the current colors to a text file. Form-level state
' ties the branches together: mblnIsTechnicalChart blocks zoom and scroll, and mintSelectedSeries
' picks either every series (0) or one series. The mintMax, mintMin, mintMean, mintSD and mintReg
' bits are OR'd into series 1's StatLine flag, and the Current*Color arrays record the last RGB
' chosen for each element. Any exception raised in a branch is caught and discarded, so steps
' already done in that branch stay applied.
Option Strict Off
Option Explicit On
Imports MSChart20Lib
Imports System.Data.SqlClient
Imports System.Windows.Forms
Partial Public Class frmChart
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Called with an exact command text; text matching no Case falls through and changes nothing.
	''' </summary>
	Public Sub toolBarFucntion(ByVal pstrMenutext As String) ''Handles the functions avilable in the Tool bar
		' These Short locals hold the 0–255 components read from the color dialog before they are
		' passed to the chart's Set calls.
		Dim lshtBlue As Short
		Dim lshtGreen As Short
		Dim intTemp As Integer
		Dim lshtRed As Short
		Try
			
			Select Case pstrMenutext
				Case "LEGENDS" ''for displaying legends 
					If MSChart1.ShowLegend = True Then
						MSChart1.ShowLegend = False
					Else
						MSChart1.ShowLegend = True
					End If
				Case "INDHELP" ''for displaying the indicator help 
					' INDHELP returns at once without doing anything here.
					Exit Sub
				Case "ZOOMIN" 'for zooming in
					' Each zoom-in widens the chart by 2500 and raises the scroll maximum by the
					' same amount, so the added width can be scrolled into view; for example,
					' width 9000 and maximum 100 become 11500 and 2600.
					If mblnIsTechnicalChart = False Then
						MSChart1.Width = MSChart1.Width + 2500
						If HScroll1.Maximum = 0 Then
							HScroll1.Maximum = 2500
						Else
							HScroll1.Maximum = HScroll1.Maximum + 2500
						End If
					Else
					End If
				Case "ZOOMOUT" 'for zooming out
					If mblnIsTechnicalChart = False Then
						' A maximum of 100 is the baseline that NORMALVIEW sets, so zoom-out stops
						' there; from 2600, one zoom-out returns to 100 and the next one exits.
						If HScroll1.Maximum = 100 Then Exit Sub
						MSChart1.Width = MSChart1.Width - 2500
						If HScroll1.Maximum = 0 Then
							HScroll1.Maximum = 2500
						Else
							HScroll1.Maximum = HScroll1.Maximum - 2500
						End If
						' After every zoom-out the scroll goes back to the left edge.
						HScroll1.Value = 0
					Else
					End If
				Case "PRINT"
					' PRINT passes 0 and PREVIEW passes 1 to the same printPicture routine.
					printPicture(0)
				Case "DATAPOINTS" 'for showing data points in the chart
					' With no series selected, the label state of series 1 decides the direction,
					' and every series is then switched the same way.
					If mintSelectedSeries = 0 Then
						If MSChart1.Plot.SeriesCollection(1).DataPoints.Item(- 1).DataPointLabel.LocationType = VtChLabelLocationType.VtChLabelLocationTypeNone Then
							For intTemp = 1 To MSChart1.Plot.SeriesCollection.Count
								With MSChart1.Plot
									' Index -1 of DataPoints addresses the whole series, so one
									' assignment labels every point in that series.
									.SeriesCollection(intTemp).DataPoints.Item(- 1).DataPointLabel.LocationType = VtChLabelLocationType.VtChLabelLocationTypeLeft
									.SeriesCollection(intTemp).DataPoints.Item(- 1).DataPointLabel.ValueFormat = "###,##.00"
								End With
								' check4IpStates runs once per series inside the loop, after that
								' series' label has changed.
								check4IpStates()
							Next
						Else
							For intTemp = 1 To MSChart1.Plot.SeriesCollection.Count
								With MSChart1.Plot
									.SeriesCollection(intTemp).DataPoints.Item(- 1).DataPointLabel.LocationType = VtChLabelLocationType.VtChLabelLocationTypeNone
									' The label text is cleared as well as hidden, so no leftover
									' text shows if labels are turned back on.
									.SeriesCollection(intTemp).DataPoints.Item(- 1).DataPointLabel.Text = ""
								End With
								check4IpStates()
							Next
						End If
					Else
						' When a series is selected, only that series is toggled; the others keep
						' their current label state.
						If MSChart1.Plot.SeriesCollection(mintSelectedSeries).DataPoints.Item(- 1).DataPointLabel.LocationType = _
						VtChLabelLocationType.VtChLabelLocationTypeNone Then
							With MSChart1.Plot
								.SeriesCollection(mintSelectedSeries).DataPoints.Item(- 1).DataPointLabel.LocationType = VtChLabelLocationType.VtChLabelLocationTypeLeft
								.SeriesCollection(mintSelectedSeries).DataPoints.Item(- 1).DataPointLabel.ValueFormat = "###,##.00"
							End With
						Else
							With MSChart1.Plot
								.SeriesCollection(mintSelectedSeries).DataPoints.Item(- 1).DataPointLabel.LocationType = VtChLabelLocationType.VtChLabelLocationTypeNone
								.SeriesCollection(mintSelectedSeries).DataPoints.Item(- 1).DataPointLabel.Text = ""
							End With
						End If
					End If
				Case "DEFAULTS"
					' ''''''''For setting default settings for the Chart
					setDefaultBaiscChartSettings()
				Case "SCROLLLEFT" 'For scrolling thechart data to the left
					If mblnIsTechnicalChart = True Then Exit Sub
					' Steps of 25 are taken only when the value is at least 25, so a value of 10
					' stays at 10 and never goes below zero.
					If HScroll1.Value >= 25 Then HScroll1.Value = HScroll1.Value - 25
				Case "SCROLLRIGHT" 'For scrolling the chart data to the right
					If mblnIsTechnicalChart = True Then Exit Sub
					' The step is clamped to the maximum; value 90 with maximum 100 becomes 100,
					' not 115.
					If HScroll1.Value < HScroll1.Maximum Then HScroll1.Value = Math.Min(HScroll1.Value + 25, HScroll1.Maximum)
				Case "2D BAR"
					' Each 2D type switches off both timers before changing type, while the 3D
					' types leave the timers as they are.
					Timer1.Enabled = False
					Timer2.Enabled = False
					MSChart1.chartType = VtChChartType.VtChChartType2dBar

				Case "3D BAR"
					MSChart1.chartType = VtChChartType.VtChChartType3dBar

				Case "2D LINE"
					Timer1.Enabled = False
					Timer2.Enabled = False
					MSChart1.chartType = VtChChartType.VtChChartType2dLine

				Case "3D LINE"
					MSChart1.chartType = VtChChartType.VtChChartType3dLine

				Case "2D AREA"
					Timer1.Enabled = False
					Timer2.Enabled = False
					MSChart1.chartType = VtChChartType.VtChChartType2dArea

				Case "3D AREA"
					MSChart1.chartType = VtChChartType.VtChChartType3dArea

				Case "2D STEP"
					Timer1.Enabled = False
					Timer2.Enabled = False
					MSChart1.chartType = VtChChartType.VtChChartType2dStep

				Case "3D STEP"
					MSChart1.chartType = VtChChartType.VtChChartType3dStep

				Case "2D COMBO"
					Timer1.Enabled = False
					Timer2.Enabled = False
					MSChart1.chartType = VtChChartType.VtChChartType2dCombo

				Case "3D COMBO"
					MSChart1.chartType = VtChChartType.VtChChartType3dCombo

				Case "2D PIE"
					Timer1.Enabled = False
					Timer2.Enabled = False
					MSChart1.chartType = VtChChartType.VtChChartType2dPie

				Case "WALLCOLOR"
					With dlgchart
						' Cancelling the dialog leaves the chart unchanged and ends the call.
						If .ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
						lshtRed = .Color.R
						lshtGreen = .Color.G
						lshtBlue = .Color.B
					End With
					With MSChart1.Plot.Wall.Brush
						' Brush style 1 is a solid fill, which is needed for the fill color to
						' show on the wall.
						.Style = 1
						.FillColor.Set(lshtRed, lshtGreen, lshtBlue)
					End With
					' The chosen RGB is stored so the form keeps a record of the current wall
					' color.
					CurrentWallColor = New Integer() {lshtRed, lshtGreen, lshtBlue}
					
				Case "BACKDROP"
					With dlgchart
						If .ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
						lshtRed = .Color.R
						lshtGreen = .Color.G
						lshtBlue = .Color.B
						' The panel behind the chart takes the same color, so the area around the
						' chart matches the backdrop.
						pnlChart.BackColor = .Color
					End With
					MSChart1.Backdrop.Fill.Brush.FillColor.Set(lshtRed, lshtGreen, lshtBlue)
					MSChart1.Backdrop.Fill.Style = 1
					CurrentBackDropColor = New Integer() {lshtRed, lshtGreen, lshtBlue}
					
				Case "GRIDSCOLOR"
					With dlgchart
						If .ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
						lshtRed = .Color.R
						lshtGreen = .Color.G
						lshtBlue = .Color.B
					End With
					' The X, Y and Y2 major grids all get the same color, which is why SAVECOLORS
					' reads it back from the X axis alone.
					MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX).AxisGrid.MajorPen.VtColor.Set(lshtRed, lshtGreen, lshtBlue)
					MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY).AxisGrid.MajorPen.VtColor.Set(lshtRed, lshtGreen, lshtBlue)
					MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY2).AxisGrid.MajorPen.VtColor.Set(lshtRed, lshtGreen, lshtBlue)
					CurrentGridsColor = New Integer() {lshtRed, lshtGreen, lshtBlue}
					
				Case "FOOTNOTECOLOR"
					With dlgchart
						If .ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
						lshtRed = .Color.R
						lshtGreen = .Color.G
						lshtBlue = .Color.B
					End With
					MSChart1.Footnote.VtFont.VtColor.Set(lshtRed, lshtGreen, lshtBlue)
					CurrentFootNoteColor = New Integer() {lshtRed, lshtGreen, lshtBlue}
					
				Case "AXISCOLORS"
					With dlgchart
						If .ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
						lshtRed = .Color.R
						lshtGreen = .Color.G
						lshtBlue = .Color.B
					End With
					MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX).AxisTitle.VtFont.VtColor.Set(lshtRed, lshtGreen, lshtBlue)
					MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY).AxisTitle.VtFont.VtColor.Set(lshtRed, lshtGreen, lshtBlue)
					MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY2).AxisTitle.VtFont.VtColor.Set(lshtRed, lshtGreen, lshtBlue)
					MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX).Pen.VtColor.Set(lshtRed, lshtGreen, lshtBlue)
					MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY).Pen.VtColor.Set(lshtRed, lshtGreen, lshtBlue)
					MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY2).Pen.VtColor.Set(lshtRed, lshtGreen, lshtBlue)
					currentAxisColor = New Integer() {lshtRed, lshtGreen, lshtBlue}
				Case "LEGENDCOLORS" 'for setting the legend colors
					With dlgchart
						If .ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
						lshtRed = .Color.R
						lshtGreen = .Color.G
						lshtBlue = .Color.B
					End With
					MSChart1.Legend.VtFont.VtColor.Set(lshtRed, lshtGreen, lshtBlue)
					CurrentLegendsColor = New Integer() {lshtRed, lshtGreen, lshtBlue}

				Case "CHARTGRIDS" 'for turning on or off the chart grids
					' The X-axis grid pen decides the direction; all three grids and the wall pen
					' are then set together to solid (1) or null (0).
					If MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX).AxisGrid.MajorPen.Style = VtPenStyle.VtPenStyleNull Then
						MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX).AxisGrid.MajorPen.Style = 1
						MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY).AxisGrid.MajorPen.Style = 1
						MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY2).AxisGrid.MajorPen.Style = 1
						MSChart1.Plot.Wall.Pen.Style = 1
					Else
						MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX).AxisGrid.MajorPen.Style = 0
						MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY).AxisGrid.MajorPen.Style = 0
						MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY2).AxisGrid.MajorPen.Style = 0
						MSChart1.Plot.Wall.Pen.Style = 0
					End If
				Case "SAVECOLORS"
					Dim strpath As String, theFile As System.IO.FileStream, sWriter As System.IO.StreamWriter
					Dim strTobeSavedColors As String
					' The old file is deleted first, so opening it in Append mode still starts an
					' empty file holding one header line and one data line.
					strpath = Application.StartupPath & "\ChartColors.txt"
					If System.IO.File.Exists(strpath) = True Then System.IO.File.Delete(strpath)

					theFile = System.IO.File.Open(strpath, IO.FileMode.Append, IO.FileAccess.Write)
					sWriter = New System.IO.StreamWriter(theFile)
					' The header names eight fields in order, and the data line below must follow
					' that order, with each field written as "R,G,B|", for example "255,255,255|"
					' for a white wall.
					sWriter.WriteLine("WALLCOLOR|BACKDROPCOLOR|PRICECOLOR|VOLUMECOLOR|GRIDSCOLOR|FOOTNOTECOLOR|AXISCOLOR|LEGENDCOLOR")
					strTobeSavedColors = MSChart1.Plot.Wall.Brush.FillColor.Red & "," & MSChart1.Plot.Wall.Brush.FillColor.Green & "," & MSChart1.Plot.Wall.Brush.FillColor.Blue & "|"
					strTobeSavedColors = strTobeSavedColors & MSChart1.Backdrop.Fill.Brush.FillColor.Red & "," & MSChart1.Backdrop.Fill.Brush.FillColor.Green & "," & MSChart1.Backdrop.Fill.Brush.FillColor.Blue & "|"
					' SetGetSeriesColors(True) supplies the text at the PRICECOLOR and VOLUMECOLOR
					' positions, including its own separators, so the later fields stay aligned
					' with the header.
					strTobeSavedColors = strTobeSavedColors & SetGetSeriesColors(True)
					strTobeSavedColors = strTobeSavedColors & MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX).AxisGrid.MajorPen.VtColor.Red & "," & MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX).AxisGrid.MajorPen.VtColor.Green & "," & MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX).AxisGrid.MajorPen.VtColor.Blue & "|"
					strTobeSavedColors = strTobeSavedColors & MSChart1.Footnote.VtFont.VtColor.Red & "," & MSChart1.Footnote.VtFont.VtColor.Green & "," & MSChart1.Footnote.VtFont.VtColor.Blue & "|"
					' The axis color is read from the X axis title only; AXISCOLORS always sets
					' every axis title and pen to the same color.
					strTobeSavedColors = strTobeSavedColors & MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX).AxisTitle.VtFont.VtColor.Red & "," & MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX).AxisTitle.VtFont.VtColor.Green & "," & MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdX).AxisTitle.VtFont.VtColor.Blue & "|"
					strTobeSavedColors = strTobeSavedColors & MSChart1.Legend.VtFont.VtColor.Red & "," & MSChart1.Legend.VtFont.VtColor.Green & "," & MSChart1.Legend.VtFont.VtColor.Blue & "|"

					
					sWriter.WriteLine(strTobeSavedColors)
					' Flushing before Close makes sure the buffered line reaches the file before
					' the stream is released.
					sWriter.Flush()
					sWriter.Close()
					theFile.Close()
				
				Case "DEFAULTCOLORS"
					' The flag is set before SetChartColors is called, so that routine sees that
					' default colors are requested.
					mblnUseDefaultColors = True
					SetChartColors()
				Case "PREVIEW"
					' DoEvents lets pending window messages, such as repaints, be handled before
					' the preview captures the chart.
					Application.DoEvents()
					printPicture(1)
				Case "NORMALVIEW"
					' NORMALVIEW resets the zoom baseline and fits the chart inside the panel with
					' a 10 margin; an 800×600 panel gives a 780×550 chart at (10,10).
					HScroll1.Maximum = 100
					MSChart1.Width = pnlChart.Width - 20
					MSChart1.Height = pnlChart.Height - 50
					MSChart1.Top = 10
					MSChart1.Left = 10
					pnlChart.BringToFront()
				Case "ROTATE"
					' Rotation is offered only for the five 3D types; 2D types and the 2D pie get
					' a message box instead.
					If MSChart1.chartType = VtChChartType.VtChChartType3dArea Or MSChart1.chartType = VtChChartType.VtChChartType3dBar Or MSChart1.chartType = VtChChartType.VtChChartType3dCombo Or MSChart1.chartType = VtChChartType.VtChChartType3dLine Or MSChart1.chartType = VtChChartType.VtChChartType3dStep Then Rotatechart() Else MsgBox("Option Allowed for 3D Charts only", vbOKOnly + vbCritical, "Chart")
				Case "STOPROTATE"
					StopRotation()
				Case "DIVISION"
					Dim lstrInput As String
					' An empty answer (including Cancel) exits; non-numeric text makes CLng throw,
					' and the Catch leaves the axis unchanged.
					lstrInput = Interaction.InputBox("Please Enter No of max. Divisions required.", "Chart")
					If lstrInput = "" Then Exit Sub
					MSChart1.Plot.Axis(VtChAxisId.VtChAxisIdY).ValueScale.MajorDivision = CLng(lstrInput)
				Case "MARKER" ''for displaying the markers 
					' This uses the same pattern as DATAPOINTS: series 1 sets the direction for
					' all series, or only the selected series is toggled.
					If mintSelectedSeries = 0 Then
						If MSChart1.Plot.SeriesCollection(1).SeriesMarker.Show = True Then
							For intTemp = 1 To MSChart1.Plot.SeriesCollection.Count
								MSChart1.Plot.SeriesCollection(intTemp).SeriesMarker.Show = False
							Next
						Else
							For intTemp = 1 To MSChart1.Plot.SeriesCollection.Count
								MSChart1.Plot.SeriesCollection(intTemp).SeriesMarker.Show = True
							Next
						End If
					Else
						If MSChart1.Plot.SeriesCollection(mintSelectedSeries).SeriesMarker.Show = True Then
							MSChart1.Plot.SeriesCollection(mintSelectedSeries).SeriesMarker.Show = False
						Else
							MSChart1.Plot.SeriesCollection(mintSelectedSeries).SeriesMarker.Show = True
						End If
					End If
					
				Case "MAXIMUM"
					' Statistic lines are applied only when series 1 is a 2D line, and only to
					' series 1.
					If MSChart1.Plot.SeriesCollection(1).SeriesType = VtChSeriesType.VtChSeriesType2dLine Then
						' The bit values 1, 2, 4, 8 and 16 match the VtChStats flags, so OR-ing
						' them gives the combined set; with mean already on (4), pressing MAXIMUM
						' gives a flag of 6.
						mintMax = 2
						Dim statline1 As StatLine
						statline1 = MSChart1.Plot.SeriesCollection(1).StatLine
						statline1.VtColor.Set(128, 128, 255)
						' MAXIMUM and MINIMUM only ever set their bit, so once shown these lines
						' stay in the flag until the form's values are reset elsewhere.
						statline1.Flag = mintMax Or mintMean Or mintMin Or mintReg Or mintSD
						statline1.Style(VtChStats.VtChStatsMaximum) = 8
						statline1.Width = 6
						statline1 = Nothing
					End If
				Case "MINIMUM"
					If MSChart1.Plot.SeriesCollection(1).SeriesType = VtChSeriesType.VtChSeriesType2dLine Then
						mintMin = 1
						Dim statline1 As StatLine
						statline1 = MSChart1.Plot.SeriesCollection(1).StatLine
						statline1.VtColor.Set(128, 128, 255)
						statline1.Flag = mintMax Or mintMean Or mintMin Or mintReg Or mintSD
						statline1.Style(VtChStats.VtChStatsMinimum) = 2
						statline1.Width = 6
						statline1 = Nothing
					End If
				Case "SHOW/HIDE MEAN"
					If MSChart1.Plot.SeriesCollection(1).SeriesType = VtChSeriesType.VtChSeriesType2dLine Then
						' Removes the mean bit when it is set, and adds it otherwise.
						If mintMean <> 0 Then mintMean = mintMean - 4 Else mintMean = 4
						Dim statline1 As StatLine
						statline1 = MSChart1.Plot.SeriesCollection(1).StatLine
						statline1.VtColor.Set(128, 128, 255)
						statline1.Flag = mintMax Or mintMean Or mintMin Or mintReg Or mintSD
						statline1.Style(VtChStats.VtChStatsMean) = 2
						statline1.Width = 6
						statline1 = Nothing
					End If
					
				Case "SHOW/HIDE REGRESSION"
					If MSChart1.Plot.SeriesCollection(1).SeriesType = VtChSeriesType.VtChSeriesType2dLine Then
						' Removes the regression bit when it is set, and adds it otherwise.
						If mintReg <> 0 Then mintReg = mintReg - 16 Else mintReg = 16
						Dim statline1 As StatLine
						statline1 = MSChart1.Plot.SeriesCollection(1).StatLine
						statline1.VtColor.Set(128, 128, 255)
						statline1.Flag = mintMax Or mintMean Or mintMin Or mintReg Or mintSD
						statline1.Style(VtChStats.VtChStatsRegression) = 5
						statline1.Width = 6
						statline1 = Nothing
					End If
				Case "SHOW/HIDE DEVIATION"
					If MSChart1.Plot.SeriesCollection(1).SeriesType = VtChSeriesType.VtChSeriesType2dLine Then
						' Standard deviation toggles between 0 and its bit 8, so repeated presses
						' alternate between showing and hiding it.
						If mintSD <> 0 Then mintSD = 0 Else mintSD = 8
						Dim statline1 As StatLine
						statline1 = MSChart1.Plot.SeriesCollection(1).StatLine
						statline1.VtColor.Set(128, 128, 255)
						statline1.Flag = mintMax Or mintMean Or mintMin Or mintReg Or mintSD
						statline1.Style(VtChStats.VtChStatsStddev) = 3
						statline1.Width = 6
						statline1 = Nothing
					End If
				Case "BORDER"
					' Any frame style other than ThickOuter, including the initial one, becomes
					' ThickOuter on the first press.
					If MSChart1.Plot.Backdrop.Frame.Style = VtFrameStyle.VtFrameStyleThickOuter Then
						MSChart1.Plot.Backdrop.Frame.Style = VtFrameStyle.VtFrameStyleNull
					Else
						MSChart1.Plot.Backdrop.Frame.Style = VtFrameStyle.VtFrameStyleThickOuter
					End If
				Case "SHADOW"
					' The shadow follows the same two-state toggle between drop and none.
					If MSChart1.Plot.Backdrop.Shadow.Style = VtShadowStyle.VtShadowStyleDrop Then
						MSChart1.Plot.Backdrop.Shadow.Style = VtShadowStyle.VtShadowStyleNull
					Else
						MSChart1.Plot.Backdrop.Shadow.Style = VtShadowStyle.VtShadowStyleDrop
					End If
				Case "SAVE"
					' Saving the picture and sending email are handled entirely by SavePicture and
					' SendEmail.
					SavePicture()
				Case "EMAIL"
					SendEmail()
	
			End Select
		Catch ex As Exception
		End Try
	End Sub

End Class
