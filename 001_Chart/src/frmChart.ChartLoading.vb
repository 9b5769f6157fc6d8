' Sets up and fills the chart form's basic price and volume view. LoadInitialSettings prepares the
' context menu, the Y axis, the balloon tooltip and the handlers for events from other forms.
' ShowHideChartsOptions switches between the basic chart and the technical-chart controls, and for
' the basic view it picks the series styles before calling LoadBasicChart. LoadBasicChart copies
' the rows of mTechChartData into the form-level vArray and chooses one of three layouts from the
' Price and Volume check boxes. It then sets the axis ranges from the highs and lows it found,
' hands the array to MSChart1 and sets the first zoom through toolBarFucntion, which also runs the
' toolbar button commands.
Option Strict Off
Option Explicit On

Imports Chart.CustomToolTip

Partial Public Class frmChart
    Inherits System.Windows.Forms.Form

    ' inbuilt Tool-tip
    ' Stop repeated repainting of Chart while setting data

    Private Sub LoadInitialSettings()
        ' An exception stops setup at the step that failed, so the steps after it, such as adding
        ' the event handlers, do not run.
        Try

            Me.ContextMenu = Me.MnuTechChartCntxt
            ' The combo gets a single style entry, so index 0 is the only item that can be
            ' selected.
            cboPriceStyles.Items.Add("Line/Bar Charts")
            cboPriceStyles.SelectedIndex = 0

            ' The primary Y axis starts on automatic scaling with zeroed limits and divisions.
            ' LoadBasicChart later turns Auto off and writes real limits for each layout.
            With MSChart1.Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY).ValueScale
                .Auto = True
                .Minimum = 0
                .Maximum = 0
                .MajorDivision = 0
                .MinorDivision = 0
            End With

            ' initialize BalloonToolTip
            MyCustomToolTip = New BalloonToolTip()
            MyCustomToolTip.Icon = BalloonToolTip.BalloonIcons.Info

            ' Handlers are only added here and never removed, so calling this method more than
            ' once would attach them again, and each event would then run its handler once for
            ' each time it was added.
            AddHandler frmEmail.SetEmailParams, AddressOf getEmailParams
            AddHandler frmCombinationalCharts.onChartTypeSelection, AddressOf SetCombinationalCharts

            Call setDefaultBaiscChartSettings()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub LoadTechChartData()
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns -1 when szDate is not a date that DateTime.Parse accepts. Otherwise it returns
    ''' the parsed date as an OLE Automation date value.
    ''' </summary>
    Public Function GetJDate(ByVal szDate As String) As Double
        Dim lHour As Integer = 0
        Dim dtDate As DateTime
        Dim lMin As Integer = 0
        Dim lSec As Integer = 0
        ' DateTime.Parse follows the current culture's date settings, so the same text can parse
        ' differently, or fail and return -1, on machines with other regional settings.
        Try
            dtDate = DateTime.Parse(szDate)
        Catch ex As Exception
            GetJDate = -1
            Exit Function
        End Try
        lHour = dtDate.Hour
        lMin = dtDate.Minute
        lSec = dtDate.Second
        If lHour = 0 Then lHour = 12
        ' An OLE Automation date keeps whole days in the integer part and the time of day as a
        ' fraction, so a time of 18:00 adds 0.75 to the day number.
        GetJDate = dtDate.ToOADate()
    End Function

    Private Sub LoadBasicChart()
        Dim tRowCount As Integer
        Dim BData As modStartUp.BarData
        ' Integer lets the loops cover row counts beyond 32,767.
        Dim i As Integer
        Try
            ' Everything below runs only when mTechChartData has rows. With zero rows the chart
            ' and title stay unchanged and mblnIsDefault keeps its previous value.
            tRowCount = mTechChartData.Count
            If tRowCount > 0 Then
                mintRowCount = tRowCount
                Me.Text = mstrTitle

                Dim tmp_high, tmp_low, vol_low, price_margin, mvolume, lvolume As Double
                tmp_high = 0
                ' The lows start at a large value so the first row always replaces them. The highs
                ' start at 0, so the first positive value replaces them.
                tmp_low = 10000000000
                mvolume = 0
                vol_low = 10000000000
                price_margin = 0
                lvolume = 0
                Dim count As Integer
                count = tRowCount
                Dim tnoOf_Columns As Short
                tnoOf_Columns = 1
                ' With both check boxes ticked the chart gets two data series. Any other
                ' combination gives one series, and the branches below decide whether it is price
                ' or volume. With neither box ticked, no branch fills the chart.
                If (Me.chkPrice.Checked = True And Me.ChkVolume.Checked = True) Then
                    tnoOf_Columns = 2
                End If
                ' Column 0 of each row holds the category label and columns 1 to tnoOf_Columns
                ' hold the values, so 50 rows with both series give a 50 by 3 array.
                ReDim vArray(tRowCount - 1, tnoOf_Columns)

                If tnoOf_Columns = 2 Then
                    For i = 0 To count - 1
                        BData = mTechChartData.Item(i)
                        ' When mintChartType is 1 the whole text of jDateVal becomes the label.
                        ' Otherwise only the second space-separated token is kept, and text with
                        ' no space raises an exception that ends the load through the outer Catch.
                        If mintChartType = 1 Then
                            vArray(i, 0) = CStr(BData.jDateVal)
                        Else
                            vArray(i, 0) = CStr(BData.jDateVal).Split(" "c)(1)
                        End If
                        vArray(i, 1) = BData.Ltp
                        vArray(i, 2) = BData.Volume
                        If mvolume < BData.Volume Then
                            mvolume = BData.Volume
                        End If

                        If vol_low > BData.Volume Then
                            vol_low = BData.Volume
                        End If

                        If tmp_high < BData.Ltp Then
                            tmp_high = BData.Ltp
                        End If

                        If tmp_low > BData.Ltp Then
                            tmp_low = BData.Ltp
                        End If
                        ' check4IpStates runs once for every row in each of the three loops.
                        check4IpStates()
                    Next

                    ' price_margin is subtracted from the lowest price to set the lower margin of the
                    ' price axis in combined mode.
                    price_margin = CalCulateRatio(tmp_low, tmp_high, 20)
                    lvolume = CalCulateRatio(vol_low, mvolume, 80)

                    With MSChart1
                        .ColumnCount = tnoOf_Columns
                        .chartType = MSChart20Lib.VtChChartType.VtChChartType2dCombination
                        ' Series 2, the volume, is drawn against the secondary Y2 axis so that its
                        ' scale does not squash the price series on Y.
                        .Plot.SeriesCollection(2).SecondaryAxis = True
                        ' SeriesType takes the combo's SelectedIndex directly, so the combo items
                        ' must stay in the same order as the chart library's series type values.
                        .Plot.SeriesCollection(1).SeriesType = cboPriceChartType.SelectedIndex
                        .Plot.SeriesCollection(2).SeriesType = cboVolChartType.SelectedIndex
                        .Plot.SeriesCollection(1).LegendText = "LTP"
                        .Legend.VtFont.Size = "8"
                        .Plot.SeriesCollection(2).LegendText = "Volume"
                        .Legend.Location.LocationType = MSChart20Lib.VtChLocationType.VtChLocationTypeTop
                        .Plot.WidthToHeightRatio = 2
                        .Footnote.Location.LocationType = MSChart20Lib.VtChLocationType.VtChLocationTypeBottomLeft
                        .Footnote.Text = mstrTitle
                        With .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY).ValueScale
                            .Auto = False
                            ' If the lowest price is 1 or less, the axis starts at 0. Otherwise it
                            ' starts price_margin below the lowest price. The top is the highest price
                            ' plus 1, so a high of 120 gives an axis top of 121.
                            If tmp_low - 1 <= 0 Then
                                .Minimum = CStr(0)
                            Else
                                .Minimum = tmp_low - price_margin
                            End If
                            .Maximum = CStr(tmp_high + 1)
                            .MajorDivision = 10
                        End With
                        With .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY2).ValueScale
                            .Auto = False
                            .Minimum = CStr(vol_low)
                            ' The top of the volume axis is five times the largest volume, so a
                            ' peak of 2,000 gives 10,000. This keeps the volume bars in the lower
                            ' part of the plot, under the price series.
                            .Maximum = mvolume * 5
                            .MajorDivision = 10
                        End With

                        .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY).AxisTitle.Text = "LTP"
                        .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY).Labels.Item(1).Format = "###,##.0000"
                        .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY2).AxisTitle.Text = "Volume"
                        .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY2).Labels.Item(1).Format = "###,##"
                        ' vArray is a form-level field, so the last loaded data stays available
                        ' after this method returns.
                        .ChartData = vArray
                    End With
                Else
                    If Me.chkPrice.Checked = True Then ' Only LTP will display
                        For i = 0 To count - 1
                            BData = mTechChartData.Item(i)
                            If mintChartType = 1 Then
                                vArray(i, 0) = CStr(BData.jDateVal)
                            Else
                                vArray(i, 0) = CStr(BData.jDateVal).Split(" "c)(1)
                            End If
                            vArray(i, 1) = BData.Ltp
                            If tmp_high < BData.Ltp Then
                                tmp_high = BData.Ltp
                            End If

                            If tmp_low > BData.Ltp Then
                                tmp_low = BData.Ltp
                            End If
                            check4IpStates()
                        Next
                        With MSChart1
                            .ColumnCount = tnoOf_Columns
                            ' In single-series mode Y2 goes back to automatic scaling, which
                            ' undoes the fixed volume scale that an earlier combined load may have
                            ' set.
                            .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY2).ValueScale.Auto = True
                            .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY2).AxisTitle.Text = "LTP"
                            .Footnote.Location.LocationType = MSChart20Lib.VtChLocationType.VtChLocationTypeBottomLeft
                            .Footnote.Text = mstrTitle
                            With .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY).ValueScale
                                .Auto = False
                                If tmp_low - 1 <= 0 Then
                                    .Minimum = CStr(0)
                                Else
                                    ' Unlike combined mode, the price-only axis starts exactly at
                                    ' the lowest price with no margin, so a low of 50 and a high
                                    ' of 120 give an axis from 50 to 121.
                                    .Minimum = CStr(tmp_low)
                                End If
                                .Maximum = CStr(tmp_high + 1)
                                .MajorDivision = 10
                            End With

                            .Plot.SeriesCollection(1).SeriesType = cboPriceChartType.SelectedIndex
                            .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY).AxisTitle.Text = "LTP"
                            .Plot.SeriesCollection(1).LegendText = "LTP"
                            .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY).Labels.Item(1).Format = "###,##.0000"
                            .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY2).Labels.Item(1).Format = "###,##.0000"
                            .Legend.Location.LocationType = MSChart20Lib.VtChLocationType.VtChLocationTypeTop
                            .ColumnLabel = "LTP"
                            .ChartData = vArray
                        End With
                    Else
                        ' Volume-only mode puts volume on the primary Y axis as series 1 and uses
                        ' the same rule for the bottom of the axis, so a lowest volume of 300 and
                        ' a peak of 2,000 give an axis from 300 to 2,001.
                        If Me.ChkVolume.Checked = True Then ' only volume will display
                            For i = 0 To count - 1
                                BData = mTechChartData.Item(i)
                                If mintChartType = 1 Then
                                    vArray(i, 0) = CStr(BData.jDateVal)
                                Else
                                    vArray(i, 0) = CStr(BData.jDateVal).Split(" "c)(1)
                                End If
                                vArray(i, 1) = BData.Volume
                                If mvolume < BData.Volume Then
                                    mvolume = BData.Volume
                                End If

                                If vol_low > BData.Volume Then
                                    vol_low = BData.Volume
                                End If

                                check4IpStates()
                            Next
                            With MSChart1
                                .ColumnCount = tnoOf_Columns
                                .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY2).ValueScale.Auto = True
                                .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY2).AxisTitle.Text = "Volume"
                                .Footnote.Location.LocationType = MSChart20Lib.VtChLocationType.VtChLocationTypeBottomLeft
                                .Footnote.Text = mstrTitle
                                With .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY).ValueScale
                                    .Auto = False
                                    If vol_low - 1 <= 0 Then
                                        .Minimum = CStr(0)
                                    Else
                                        .Minimum = CStr(vol_low)
                                    End If
                                    .Maximum = CStr(mvolume + 1)
                                    .MajorDivision = 10
                                End With

                                ' The style still comes from cboVolChartType, even though volume
                                ' is series 1 in this layout.
                                .Plot.SeriesCollection(1).SeriesType = cboVolChartType.SelectedIndex
                                .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY).AxisTitle.Text = "Volume"
                                .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY).Labels.Item(1).Format = "###,##"
                                .Plot.Axis(MSChart20Lib.VtChAxisId.VtChAxisIdY2).Labels.Item(1).Format = "###,##"
                                .Plot.SeriesCollection(1).LegendText = "Volume"
                                .Legend.Location.LocationType = MSChart20Lib.VtChLocationType.VtChLocationTypeTop
                                .ColumnLabel = "Volume"
                                .ChartData = vArray
                            End With
                        End If
                    End If
                End If
                Me.MSChart1.Visible = True

                Call SetChartColors()
                Call ShowHideStatLine()
                ' Unlocks window drawing (LockWindowUpdate with 0).
                LockWindowUpdate(0&)
                Call EnableDisableChartMenus()

                ' When mintChartType and mintIntraDayDiv are both 0 the chart opens zoomed in.
                ' Every other combination opens with ZOOMOUT.
                If mintChartType = 0 AndAlso mintIntraDayDiv = 0 Then
                    Me.toolBarFucntion("ZOOMIN")
                Else
                    Me.toolBarFucntion("ZOOMOUT")
                End If
                ' Clearing mblnIsDefault records that a basic chart has loaded.
                ' ShowHideChartsOptions sets it to True just before calling this method, so it
                ' stays True only when there were no rows.
                Me.mblnIsDefault = False
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cboPriceStyles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPriceStyles.SelectedIndexChanged
    End Sub

    Private Sub ShowHideChartsOptions(ByVal pblnIsBasicChart As Boolean)
        Try
            ' The basic-chart controls and the indicator controls are always set to opposite
            ' states, so only one of the two groups is visible.
            Me.pnlBasicChartOptions.Visible = pblnIsBasicChart
            Me.HScroll1.Visible = pblnIsBasicChart
            Me.MSChart1.Visible = pblnIsBasicChart
            Me.lblDataValues.Visible = pblnIsBasicChart

            Me.cboIndicators.Visible = Not pblnIsBasicChart
            Me.lblIndicators.Visible = Not pblnIsBasicChart
            Me.btnIndHelp.Visible = Not pblnIsBasicChart

            ' Items 0 to 7 of the colour menu belong to the basic chart and items 8 to 19 to the
            ' technical chart, so this split depends on the menu's item order. A menu with fewer
            ' than 20 items throws here and the error message is shown.
            Me.MnuChartcolor.MenuItems.Item(0).Visible = pblnIsBasicChart
            Me.MnuChartcolor.MenuItems.Item(1).Visible = pblnIsBasicChart
            Me.MnuChartcolor.MenuItems.Item(2).Visible = pblnIsBasicChart
            Me.MnuChartcolor.MenuItems.Item(3).Visible = pblnIsBasicChart
            Me.MnuChartcolor.MenuItems.Item(4).Visible = pblnIsBasicChart
            Me.MnuChartcolor.MenuItems.Item(5).Visible = pblnIsBasicChart
            Me.MnuChartcolor.MenuItems.Item(6).Visible = pblnIsBasicChart
            Me.MnuChartcolor.MenuItems.Item(7).Visible = pblnIsBasicChart

            Me.MnuChartcolor.MenuItems.Item(8).Visible = Not pblnIsBasicChart
            Me.MnuChartcolor.MenuItems.Item(9).Visible = Not pblnIsBasicChart
            Me.MnuChartcolor.MenuItems.Item(10).Visible = Not pblnIsBasicChart
            Me.MnuChartcolor.MenuItems.Item(11).Visible = Not pblnIsBasicChart
            Me.MnuChartcolor.MenuItems.Item(12).Visible = Not pblnIsBasicChart
            Me.MnuChartcolor.MenuItems.Item(13).Visible = Not pblnIsBasicChart
            Me.MnuChartcolor.MenuItems.Item(14).Visible = Not pblnIsBasicChart
            Me.MnuChartcolor.MenuItems.Item(15).Visible = Not pblnIsBasicChart
            Me.MnuChartcolor.MenuItems.Item(16).Visible = Not pblnIsBasicChart
            Me.MnuChartcolor.MenuItems.Item(17).Visible = Not pblnIsBasicChart
            Me.MnuChartcolor.MenuItems.Item(18).Visible = Not pblnIsBasicChart
            Me.MnuChartcolor.MenuItems.Item(19).Visible = Not pblnIsBasicChart

            ' The effects menu is split the same way: items 0 to 2 are for the basic chart and
            ' items 3 to 7 for the technical chart.
            Me.MnuChartEffects.MenuItems.Item(0).Visible = pblnIsBasicChart
            Me.MnuChartEffects.MenuItems.Item(1).Visible = pblnIsBasicChart
            Me.MnuChartEffects.MenuItems.Item(2).Visible = pblnIsBasicChart

            Me.MnuChartEffects.MenuItems.Item(3).Visible = Not pblnIsBasicChart
            Me.MnuChartEffects.MenuItems.Item(4).Visible = Not pblnIsBasicChart
            Me.MnuChartEffects.MenuItems.Item(5).Visible = Not pblnIsBasicChart
            Me.MnuChartEffects.MenuItems.Item(6).Visible = Not pblnIsBasicChart
            Me.MnuChartEffects.MenuItems.Item(7).Visible = Not pblnIsBasicChart

            If pblnIsBasicChart = True Then
                Me.mblnIsDefault = pblnIsBasicChart
                ' The basic view has no form context menu. The technical branch restores
                ' MnuTechChartCntxt, the same menu that LoadInitialSettings assigns.
                Me.ContextMenu = Nothing
                MSChart1.BringToFront()

                Me.tbData.Enabled = False
                Me.tbView.ToolTipText = "Select Chart Type"
                Me.tbView.DropDownMenu = Me.MnuChartype
                Me.tbPlot.ToolTipText = "Plot Options"
                Me.tbPlot.DropDownMenu = Me.MnuChartplotoptions

                ' LoadBasicChart reads these indices back as the SeriesType of the price and
                ' volume series, so they must be set before the call below.
                Me.cboPriceChartType.SelectedIndex = 6  ' Bar Chart
                Me.cboVolChartType.SelectedIndex = 1  ' Area Chart

                ' LoadBasicChart catches its own exceptions, so a failure inside it does not reach
                ' the message box below.
                Me.LoadBasicChart()
            Else
                Me.ContextMenu = Me.MnuTechChartCntxt

                Me.tbData.Enabled = True

                Me.tbView.ToolTipText = "Technical Chart View"

                Me.tbView.DropDownMenu = Me.MnuTechChartView

                Me.tbPlot.ToolTipText = "Drawing"

                Me.tbPlot.DropDownMenu = Me.MnuTechChartDrawing

                Me.LoadTechChartData()
            End If
        Catch ex As Exception
            ' Controls that were already changed before the failure keep their new state, so the
            ' form can be left with a mix of basic and technical settings.
            MessageBox.Show("Unable to Open chart" & vbCrLf & "Error:- " & ex.Message, "Chart", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cboIndicators_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboIndicators.SelectedIndexChanged
    End Sub

    Private Sub tbMain_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbMain.ButtonClick
        ' The button's Tag is converted to an integer and compared with ENUM_TOOLBAR_BTN. A tag
        ' that matches no case does nothing.
        Select Case CInt(eventArgs.Button.Tag)
            Case ENUM_TOOLBAR_BTN.BtnIndHelp
                Me.toolBarFucntion("INDHELP")

            Case ENUM_TOOLBAR_BTN.BtnZoomIn
                Me.toolBarFucntion("ZOOMIN")

            Case ENUM_TOOLBAR_BTN.BtnZoomOut
                Me.toolBarFucntion("ZOOMOUT")

            Case ENUM_TOOLBAR_BTN.BtnScrollLeft
                Me.toolBarFucntion("SCROLLLEFT")

            Case ENUM_TOOLBAR_BTN.BtnScrollRight
                Me.toolBarFucntion("SCROLLRIGHT")

        End Select
        Exit Sub
    End Sub

End Class
