' Handles the chart form's View, Drawing, Color, Style and Data menus, and sets the default look
' of its MSChart control. Each Click handler listens to a group of mntCntxt and mnt items and
' passes the clicked item to a handler. That handler picks a branch by comparing the item's
' trimmed, upper-cased caption with the mntCntxt captions, so any listed item whose caption
' matches reaches the same branch. Some branches keep pairs of items mutually exclusive. Others
' read a number from an input box: an empty reply becomes "0", and text that does not parse or is
' out of range is replaced by a fixed fallback.
Imports GUI
Imports Utilities
#If DATA5 Then
Imports SQLite.NET
#End If
Imports System.Collections.CollectionBase
Imports InheritedList

Imports Microsoft.VisualBasic.Compatibility

Imports AxMSChart20Lib
Imports MSChart20Lib
Imports AxSHDocVw
Imports SHDocVw

Partial Public Class frmChart
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "



    ''' <summary>
    ''' Read-write chart type backed by mintChartType; any Short is stored as given, with no range
    ''' check.
    ''' </summary>
    Public Property getsetChartType() As Short
        Get
            Return mintChartType
        End Get
        Set(ByVal Value As Short)

            mintChartType = Value

        End Set

    End Property
    ''' <summary>
    ''' Write-only: the value goes to mintIntraDayDiv, and this property cannot read it back.
    ''' </summary>
    Public WriteOnly Property setIntraChartDiv() As Short

        Set(ByVal Value As Short)
            mintIntraDayDiv = Value
        End Set

    End Property

    ''' <summary>
    ''' Stores the caller's ArrayList in mTechChartData as given; Nothing is accepted without a
    ''' check.
    ''' </summary>
    Public WriteOnly Property setChartsData() As System.Collections.ArrayList
        Set(ByVal Value As System.Collections.ArrayList)
            mTechChartData = Value
        End Set
    End Property

    Public WriteOnly Property setTitle() As String

        Set(ByVal Value As String)

            ' The title is kept in mstrTitle and also written to the form's caption, so setting
            ' this property renames the window at once.
            mstrTitle = Value
            Me.Text = mstrTitle

        End Set

    End Property
    Public Property getSetToken() As String
        Get
            Return mstrToken
        End Get
        Set(ByVal Value As String)
            mstrToken = Value
        End Set
    End Property
    Public WriteOnly Property setSymbol() As String
        Set(ByVal Value As String)

            mstrSymbol = Value

        End Set
    End Property

    ''' <summary>
    ''' Each color setter in this group takes an Int32 array and stores it unchanged; none checks
    ''' the array's length or its contents.
    ''' </summary>
    Public WriteOnly Property setCurrentWallColor() As Int32()
        Set(ByVal Value As Int32())
            CurrentWallColor = Value
        End Set
    End Property
    Public WriteOnly Property setCurrentBackDropColor() As Int32()
        Set(ByVal Value As Int32())
            CurrentBackDropColor = Value
        End Set
    End Property
    Public WriteOnly Property setCurrentPriceColor() As Int32()
        Set(ByVal Value As Int32())
            CurrentPriceColor = Value
        End Set
    End Property
    Public WriteOnly Property setCurrentVolumeColor() As Int32()
        Set(ByVal Value As Int32())
            CurrentVolumeColor = Value
        End Set
    End Property
    Public WriteOnly Property setCurrentGridsColor() As Int32()
        Set(ByVal Value As Int32())
            CurrentGridsColor = Value
        End Set
    End Property
    Public WriteOnly Property setCurrentLegendsColor() As Int32()
        Set(ByVal Value As Int32())
            CurrentLegendsColor = Value
        End Set
    End Property
    Public WriteOnly Property setCurrentFootNoteColor() As Int32()
        Set(ByVal Value As Int32())
            CurrentFootNoteColor = Value
        End Set
    End Property
    Public WriteOnly Property setcurrentAxisColor() As Int32()
        Set(ByVal Value As Int32())
            currentAxisColor = Value
        End Set
    End Property

#End Region

#Region "Chart Context Menus Actions"

    ''' <summary>
    ''' One handler serves every mntCntxt and mnt item listed in Handles. Because sender is
    ''' converted to GUI.cmpMenuItem when passed to ViewMenusHandler, a sender of any other type
    ''' raises an InvalidCastException.
    ''' </summary>
    Private Sub mntCntxtSemiLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCntxtSemiLog.Click, mntCntxtLinera.Click, mntCntxtAR.Click, mntCntxtAL.Click, mntCntxtXG.Click, mntCntxtYG.Click, mntCntxtSD.Click, mntCntxtRDS.Click, mntCntxtRM.Click, mntCntxtXlbls.Click, mntCntxtPnlSep.Click, mntCntxtPnlBorders.Click, mntCntxtDispTiles.Click, mntCntxtLBox.Click, mntCntxtYScale.Click, mntCntxtResetYs.Click, mntCntxtCrossHrs.Click, mntViewSemiLog.Click, mntViewLinear.Click, mntAlignRight.Click, mntAlignLeft.Click, mntXGrid.Click, mntYGrid.Click, mntScaleDecimal.Click, mntRightDrwSpace.Click, mntRealtimeMOde.Click, mntRecXLables.Click, mntPnlSep.Click, mntPnlBorders.Click, mntDispTitles.Click, mntEnblLeftClick.Click, mntSetYScale.Click, mntResetYScale.Click, mntCrossHairs.Click

        ViewMenusHandler(sender)

    End Sub

    ''' <summary>
    ''' Branch choice compares the clicked caption, trimmed and upper-cased, against each mntCntxt
    ''' caption in turn. The first match wins, letter case never matters, and a caption that matches
    ''' no Case falls through with no effect.
    ''' </summary>
    Public Sub ViewMenusHandler(ByRef pobjMenu As GUI.cmpMenuItem)

        Dim strInput As String
        Dim intscaleDecimal As Integer
        Dim strRightDzDiv As String
        Dim intRightDrwdiv As Integer

        Dim dblmax As Double, dblmin As Double
        Dim strYScale As String
        Dim strTempStr As String
        strTempStr = UCase(pobjMenu.Text.Trim())

        Select Case strTempStr

#Region " View Menu"

            Case UCase(mntCntxtSemiLog.Text.Trim())

                ' Semi-log and linear are kept exclusive. The clicked item is checked and
                ' mntCntxtLinera is cleared; when the click came from mntViewSemiLog, that item is
                ' checked instead of mntCntxtSemiLog.
                mntCntxtLinera.Checked = False
                pobjMenu.Checked = True

            Case UCase(mntCntxtLinera.Text.Trim())

                pobjMenu.Checked = True
                mntCntxtSemiLog.Checked = False

            Case UCase(mntCntxtAR.Text.Trim())

                ' Right and left alignment follow the same exclusive pattern: check the clicked
                ' item, clear mntCntxtAL.
                pobjMenu.Checked = True
                mntCntxtAL.Checked = False

            Case UCase(mntCntxtAL.Text.Trim())

                mntCntxtAR.Checked = False
                pobjMenu.Checked = True

            Case UCase(mntCntxtXG.Text.Trim())


            Case UCase(mntCntxtYG.Text.Trim())


            Case UCase(mntCntxtSD.Text.Trim())

                intscaleDecimal = 0
                ' An empty reply becomes "0". Text that is not a whole number falls back to 2.
                strInput = InputBox.ShowInputBox(True, "Scale Decimals", "Y Scale decimals (0 to 4):", "1")
                If strInput = "" Then
                    strInput = "0"
                End If

                If Not Integer.TryParse(strInput, intscaleDecimal) Then intscaleDecimal = 2

                ' Only 0 to 4 decimals are kept. For example, "3" stays 3, while "7" or "-1"
                ' become 2.
                If intscaleDecimal < 0 OrElse intscaleDecimal > 4 Then
                    intscaleDecimal = 2
                End If

            Case UCase(mntCntxtRDS.Text.Trim())


                intRightDrwdiv = 0
                ' The prompt offers "75", the same value used as the fallback below.
                strRightDzDiv = InputBox.ShowInputBox(True, "Drawing Space", "Right drawing space pixels (1 to 300):", "75")
                If strRightDzDiv = "" Then
                    strRightDzDiv = "0"
                End If
                If Not Integer.TryParse(strRightDzDiv, intRightDrwdiv) Then intRightDrwdiv = 75
                ' An empty reply becomes "0", which is below 1 and so ends as 75, the same result
                ' as unparsable text. "500" also gives 75, while "120" is kept.
                If intRightDrwdiv < 1 OrElse intRightDrwdiv > 300 Then
                    intRightDrwdiv = 75
                End If


            Case UCase(mntCntxtRM.Text.Trim())


            Case UCase(mntCntxtXlbls.Text.Trim())


            Case UCase(mntCntxtPnlSep.Text.Trim())


            Case UCase(mntCntxtPnlBorders.Text.Trim())


            Case UCase(mntCntxtDispTiles.Text.Trim())


            Case UCase(mntCntxtLBox.Text.Trim())


            Case UCase(mntCntxtYScale.Text.Trim())

                dblmax = 0
                dblmin = 0

                ' Two prompts run in order, max price first and then min price. An empty or
                ' unparsable reply leaves that bound at 0, so "12.5" and "" give 12.5 and 0.
                strYScale = InputBox.ShowInputBox(True, "Scale", "Max price:")
                If strYScale = "" Then
                    strYScale = "0"
                End If
                ' Double.TryParse reads the reply with the current culture's decimal and group
                ' separators.
                If Not Double.TryParse(strYScale, dblmax) Then dblmax = 0


                strYScale = InputBox.ShowInputBox(True, "Scale", "Min price:")
                If strYScale = "" Then
                    strYScale = "0"
                End If

                If Not Double.TryParse(strYScale, dblmin) Then dblmin = 0

                If dblmax = 0 OrElse dblmin = 0 Then
                Else


                End If

            Case UCase(mntCntxtResetYs.Text.Trim())


            Case UCase(mntCntxtCrossHrs.Text.Trim())


#End Region

        End Select


    End Sub

    Private Sub mntCntxtTrndLn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCntxtTrndLn.Click, mntCntxtElipse.Click, mntCntxtRect.Click, mntCntxtSpLns.Click, mntCntxtGF.Click, mntCntxtFibArcs.Click, mntCntxtFibFan.Click, mntFibRetrc.Click, mntFibTZ.Click, mntTrionelvls.Click, mntCntxtQuadLns.Click, mntCntxtRFReg.Click, mntCntxtErrChnls.Click, mntSloidRect.Click, mntCntxtHzLn.Click, mntCntxtSymObj.Click, mntCntxtBmpSym.Click, mntCntxtTxtObj.Click, mntTrendLine.Click, mntElipse.Click, mntRectangle.Click, mntSpeedLines.Click, mntGannFan.Click, mntFibonaccuArcs.Click, mntFibonacciFan.Click, mntFiboRetracements.Click, mntFiboTmZones.Click, mnttrioneLevels.Click, mntQuadrantLines.Click, mntRaffRegression.Click, mntErrChannels.Click, mntSolidRect.Click, mntDrawHorzLines.Click, mntDrawSymbolObj.Click, mntDrawBMPSymbols.Click, mntDrawTxtObj.Click

        DrawingMenusHandler(sender)

    End Sub

    Public Sub DrawingMenusHandler(ByRef pobjMenu As GUI.cmpMenuItem)

        Dim strInput As String
        Dim intInput As Double
        Dim strTempStr As String

        ' Same dispatch as ViewMenusHandler, except that the Case captions here are upper-cased
        ' without Trim, while the clicked caption is trimmed.
        strTempStr = UCase(pobjMenu.Text.Trim())

        Select Case strTempStr

#Region " Drawing Menu"

            Case UCase(mntCntxtTrndLn.Text)


            Case UCase(mntCntxtElipse.Text)


            Case UCase(mntCntxtRect.Text)


            Case UCase(mntCntxtSpLns.Text)


            Case UCase(mntCntxtGF.Text)


            Case UCase(mntCntxtFibArcs.Text)


            Case UCase(mntCntxtFibFan.Text)


            Case UCase(mntFibRetrc.Text)


            Case UCase(mntFibTZ.Text)


            Case UCase(mntTrionelvls.Text)


            Case UCase(mntCntxtQuadLns.Text)


            Case UCase(mntCntxtRFReg.Text)


            Case UCase(mntCntxtErrChnls.Text)


            Case UCase(mntSloidRect.Text)


            Case UCase(mntCntxtHzLn.Text)


                intInput = 0
                ' An empty reply becomes "0". For example, "101.25" gives 101.25 under a culture
                ' that uses a period as its decimal separator.
                strInput = InputBox.ShowInputBox(True, "Horizontal Line", "Set at value:")
                If strInput = "" Then
                    strInput = "0"
                End If
                ' The value is read as a Double, so fractions and large prices are accepted. Text
                ' that is not a number gives 0.
                If Not Double.TryParse(strInput, intInput) Then intInput = 0


            Case UCase(mntCntxtSymObj.Text)


            Case UCase(mntCntxtBmpSym.Text)


            Case UCase(mntCntxtTxtObj.Text)


#End Region

        End Select

    End Sub

    Private Sub mntCntxtForeclr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCntxtForeclr.Click, mntBackClr.Click, mntCntxtGrodClr.Click, mntUptckColr.Click, mntCntxtDwnTckClr.Click, mntCntxtSeriesclr.Click, mntCntxtSnglBarClr.Click, mntCntxtGradientTop.Click, mntCntxtGradientBtm.Click, mntCntxtGradientValVw.Click, mntCntxtSeriesUDClrs.Click, mntForeColor.Click, mntBackColor.Click, mntGridColor.Click, mntUpTickColor.Click, mntDownTickColor.Click, mntSeriesColor.Click, mntSingleBarColor.Click, mntGradientTopColor.Click, mntGradientBottomColor.Click, mntGradientValueView.Click

        ColorMenusHandler(sender)

    End Sub

    Public Sub ColorMenusHandler(ByRef pobjMenu As GUI.cmpMenuItem)

        Dim intInput As Integer
        Dim strInput As String
        Dim lngColor As UInteger, lngColor2nd As UInteger

        Dim strTempStr As String
        ' The color branches are chosen the same way as the other menu groups: by trimmed,
        ' upper-cased caption, with the first matching Case taken.
        strTempStr = UCase(pobjMenu.Text.Trim())

        Select Case strTempStr

            Case UCase(mntCntxtForeclr.Text)

                CD1.ShowColor()

#Region "Colors Menu"
            Case UCase(mntBackClr.Text)

                CD1.ShowColor()

            Case UCase(mntCntxtGrodClr.Text)


                CD1.ShowColor()

            Case UCase(mntUptckColr.Text)


                CD1.ShowColor()

            Case UCase(mntCntxtDwnTckClr.Text)


                CD1.ShowColor()

            Case UCase(mntCntxtSeriesclr.Text)

            Case UCase(mntCntxtSnglBarClr.Text)


                intInput = 0
                ' The prompt offers "10" as its default text. An empty reply and text that is not
                ' a whole number both end as 0, while "25" gives 25.
                strInput = InputBox.ShowInputBox(True, "Bar Color", "Bar number:", "10")
                If strInput = "" Then
                    strInput = "0"
                End If

                If Not Integer.TryParse(strInput, intInput) Then intInput = 0

            Case UCase(mntCntxtGradientTop.Text)


                CD1.ShowColor()

            Case UCase(mntCntxtGradientBtm.Text)


                CD1.ShowColor()

            Case UCase(mntCntxtGradientValVw.Text)


                CD1.ShowColor()

            Case UCase(mntCntxtSeriesUDClrs.Text)

                ' ColorTranslator.ToOle returns the color as 0x00BBGGRR, so Red becomes 255 and
                ' White becomes 16777215. Both are non-negative, so Convert.ToUInt32 accepts them.
                ' A system color would give a negative OLE value, and this conversion would throw
                ' an OverflowException.
                lngColor = Convert.ToUInt32(System.Drawing.ColorTranslator.ToOle(Drawing.Color.Red))

                lngColor2nd = Convert.ToUInt32(System.Drawing.ColorTranslator.ToOle(Drawing.Color.White))

#End Region

        End Select

    End Sub

    Private Sub mntCntxtCndlWkWdth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCntxtCndlWkWdth.Click, mntCntxt3D.Click, mntCntxtStndBar.Click, mntCntxtCndlstick.Click, mntCntxtWideCndles.Click, mntCntxtDarvasBox.Click, mntStylesCandlWidth.Click, mntStyles3D.Click, mntBarStnd.Click, mntBarCndlStick.Click, mntStylesWdCnadles.Click, mntStylesDarvasBoxes.Click

        StyleMenusHandler(sender)

    End Sub

    Public Sub StyleMenusHandler(ByRef PobjMenu As GUI.cmpMenuItem)

        Dim intInput As Integer
        Dim strInput As String
        Dim strTempStr As String

        ' Style branches use the same caption matching as the other handlers.
        strTempStr = UCase(PobjMenu.Text.Trim())

        Select Case strTempStr

#Region " Styles "

            Case UCase(mntCntxtCndlWkWdth.Text)


                intInput = 0
                ' The prompt offers "1", which is also the fallback below.
                strInput = InputBox.ShowInputBox(True, "Wick Width", "Width in pixels:", "1")
                If strInput = "" Then
                    strInput = "0"
                End If
                If Not Integer.TryParse(strInput, intInput) Then intInput = 1

                ' Width is limited to 1 to 5 pixels. An empty reply becomes "0" and then 1, "abc"
                ' gives 1, "9" gives 1, and "4" is kept.
                If intInput < 1 OrElse intInput > 5 Then
                    intInput = 1
                End If

            Case UCase(mntCntxt3D.Text)


            Case UCase(mntCntxtStndBar.Text)


                ' Standard bars and candlesticks are exclusive: the clicked item is checked and
                ' the other style is cleared.
                mntCntxtCndlstick.Checked = False
                PobjMenu.Checked = True

            Case UCase(mntCntxtCndlstick.Text)


                PobjMenu.Checked = True
                mntCntxtStndBar.Checked = False

            Case UCase(mntCntxtWideCndles.Text)


                ' Wide candles is a plain toggle. Each click flips the clicked item's check mark
                ' and leaves all other items alone.
                PobjMenu.Checked = Not (PobjMenu.Checked)

            Case UCase(mntCntxtDarvasBox.Text)


#End Region

        End Select


    End Sub

    ''' <summary>
    ''' Routes both data-menu groups to DataMenusHandler, with the same sender conversion as the
    ''' other groups.
    ''' </summary>
    Private Sub mntCntxtMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCntxtMax.Click, mntCntxtMin.Click, mntSeriesVal.Click, mntCntxtSetseriesVal.Click, mntCntxtIndVal.Click, mntCntxtAllSeriesNm.Click, mntCntxtCustInd.Click, mntDataMax.Click, mntDataMin.Click, mntDataSeriesVal.Click, mntDataSetseriesVal.Click, mntIndVal.Click, mntDataSeriesNm.Click, MnuDataCustInd.Click
        DataMenusHandler(sender)
    End Sub

    Public Sub DataMenusHandler(ByRef pobjMenu As GUI.cmpMenuItem)

    End Sub

    Private Sub mntCntxtZoomin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCntxtZoomin.Click

    End Sub
    Private Sub mntCntxtZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCntxtZoomOut.Click

    End Sub

    Private Sub mntCntxtPrnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCntxtPrnt.Click


    End Sub

    Private Sub mntCntxtSv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCntxtSv.Click
        CD1.Filter = "Stock Chart Files|*.scf"
        CD1.ShowSave()
        Try
        Catch ex As Exception
            MessageBox.Show("Couldn't save chart")
        End Try
    End Sub

#End Region


    Private Sub frmChart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmChart_keyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Escape closes the form. When a child control has focus, the form sees this key only if
        ' KeyPreview is True.
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Close()
        End If

    End Sub

    ''' <summary>
    ''' Sets the default look of MSChart1: a 2D combination chart on a white backdrop with a gray
    ''' plot wall, and solid major gridlines on the X, Y and secondary Y axes. It also sets a fixed
    ''' 0 to 12 primary Y scale, an automatic secondary Y scale, and a 3D-effect Arial legend at the
    ''' top.
    ''' </summary>
    Private Sub setDefaultBaiscChartSettings()

        With Me.MSChart1
            .AllowSelections = True
            .AllowSeriesSelection = True
            'Chart the array by rows instead of columns.
            .Plot.DataSeriesInRow = False
            .Plot.Wall.Brush.Style = VtBrushStyle.VtBrushStyleSolid
            ' "EF" read in base 16 is 239 for each of red, green and blue. Equal channels give a
            ' light gray wall, set against the backdrop's 255, 255, 255 white.
            .Plot.Wall.Brush.FillColor.Set(System.Convert.ToInt16("EF", 16), System.Convert.ToInt16("EF", 16), System.Convert.ToInt16("EF", 16))
            'Configure a combination chart.
            .chartType = VtChChartType.VtChChartType2dCombination
            'Set the colors for the chart, plot, and backdrop rectangles.
            .Backdrop.Fill.Brush.FillColor.Set(System.Convert.ToInt16("FF", 16), System.Convert.ToInt16("FF", 16), System.Convert.ToInt16("FF", 16))
            ' The backdrop fill uses the brush style, so it paints with the white FillColor set
            ' just above.
            .Backdrop.Fill.Style = VtFillStyle.VtFillStyleBrush

            'Set major grid line style to solid.
            .Plot.Axis(VtChAxisId.VtChAxisIdX).AxisGrid.MajorPen.Style = VtPenStyle.VtPenStyleSolid
            .Plot.Axis(VtChAxisId.VtChAxisIdY).AxisGrid.MajorPen.Style = VtPenStyle.VtPenStyleSolid
            .Plot.Axis(VtChAxisId.VtChAxisIdY2).AxisGrid.MajorPen.Style = VtPenStyle.VtPenStyleSolid

            'Set the colors for plot walls.
            .Plot.Wall.Pen.Style = VtPenStyle.VtPenStyleSolid
            ' A single data column gives a single series, which makes SeriesCollection(1) below
            ' valid; the collection is indexed from 1.
            .ColumnCount = 1
            'Add titles for X, Y, and YY axis values.
            .Plot.Axis(VtChAxisId.VtChAxisIdX).AxisTitle.Text = "Time"
            .Plot.Axis(VtChAxisId.VtChAxisIdY).AxisTitle.Text = "LTP"
            'Set the series that will be used for the legend.
            .Plot.SeriesCollection(1).LegendText = "Chart"
            'Position the footnote text to the bottom right of the chart.
            .Footnote.Location.LocationType = VtChLocationType.VtChLocationTypeBottomRight
            .Footnote.Text = "Chart"

            'Display the Y axis title vertically instead of horizontally.
            .Plot.Axis(VtChAxisId.VtChAxisIdY).AxisTitle.TextLayout.Orientation = VtOrientation.VtOrientationVertical

            .Plot.Axis(VtChAxisId.VtChAxisIdY2).ValueScale.Auto = True
            .ShowLegend = True
            .Legend.VtFont.Name = "Arial"
            .Legend.VtFont.Size = 8
            'Position the legend to the top of the chart.
            .Legend.Location.LocationType = VtChLocationType.VtChLocationTypeTop
            'Apply 3D text appearance.
            .Legend.VtFont.Effect = MSChart20Lib.VtFontEffect.VtFontEffect3d
            .Plot.Axis(VtChAxisId.VtChAxisIdX).CategoryScale.Auto = True

            With .Plot.Axis(VtChAxisId.VtChAxisIdY).ValueScale
                ' Auto is turned off so the fixed range holds. A range of 0 to 12 split into 10
                ' major divisions puts a gridline every 1.2 units.
                .Auto = False
                .MajorDivision = 10
                .Minimum = 0
                .Maximum = 12
            End With
            .Plot.Axis(VtChAxisId.VtChAxisIdY2).ValueScale.Auto = True

            'Display 2 significant decimal digits along the Y-Axis.
            .Plot.Axis(VtChAxisId.VtChAxisIdY).Labels(1).Format = "###,##.00"
            .Plot.Axis(VtChAxisId.VtChAxisIdY2).Labels(1).Format = "###,##.00"
            'Set backdrop frame style.
            .Plot.Backdrop.Frame.Style = VtFrameStyle.VtFrameStyleNull
            ' The plot area is drawn twice as wide as it is tall.
            .Plot.WidthToHeightRatio = 2
            .ForeColor = Drawing.Color.White
        End With
    End Sub

End Class
