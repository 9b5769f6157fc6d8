' Stand-in for AxMSChart20Lib.AxMSChart, the Windows Forms wrapper of the MSChart ActiveX control
' (mschrt20.ocx is not to be had): a plain control that keeps the chart's data, labels and object
' model, draws the series plainly as bars or lines on value axes, and raises the chart events the
' code handles (SeriesSelected, PointSelected, MouseMoveEvent, MouseDownEvent, ChartActivated).
Imports System.ComponentModel
Imports MSChart20Lib

Namespace Global.AxMSChart20Lib

    Public Class _DMSChartEvents_SeriesSelectedEvent
        Public series As Short
        Public mouseFlags As Integer
        Public cancel As Short

        Public Sub New(ByVal series As Short, ByVal mouseFlags As Integer, ByVal cancel As Short)
            Me.series = series
            Me.mouseFlags = mouseFlags
            Me.cancel = cancel
        End Sub
    End Class

    Public Class _DMSChartEvents_PointSelectedEvent
        Public series As Short
        Public dataPoint As Short
        Public mouseFlags As Integer
        Public cancel As Short

        Public Sub New(ByVal series As Short, ByVal dataPoint As Short, ByVal mouseFlags As Integer, ByVal cancel As Short)
            Me.series = series
            Me.dataPoint = dataPoint
            Me.mouseFlags = mouseFlags
            Me.cancel = cancel
        End Sub
    End Class

    Public Class _DMSChartEvents_MouseMoveEvent
        Public button As Short
        Public shift As Short
        Public x As Integer
        Public y As Integer

        Public Sub New(ByVal button As Short, ByVal shift As Short, ByVal x As Integer, ByVal y As Integer)
            Me.button = button
            Me.shift = shift
            Me.x = x
            Me.y = y
        End Sub
    End Class

    Public Class _DMSChartEvents_MouseDownEvent
        Public button As Short
        Public shift As Short
        Public x As Integer
        Public y As Integer

        Public Sub New(ByVal button As Short, ByVal shift As Short, ByVal x As Integer, ByVal y As Integer)
            Me.button = button
            Me.shift = shift
            Me.x = x
            Me.y = y
        End Sub
    End Class

    Public Class _DMSChartEvents_ChartActivatedEvent
        Public mouseFlags As Integer
        Public cancel As Short

        Public Sub New(ByVal mouseFlags As Integer, ByVal cancel As Short)
            Me.mouseFlags = mouseFlags
            Me.cancel = cancel
        End Sub
    End Class

    Public Delegate Sub _DMSChartEvents_SeriesSelectedEventHandler(ByVal sender As Object, ByVal e As _DMSChartEvents_SeriesSelectedEvent)
    Public Delegate Sub _DMSChartEvents_PointSelectedEventHandler(ByVal sender As Object, ByVal e As _DMSChartEvents_PointSelectedEvent)
    Public Delegate Sub _DMSChartEvents_MouseMoveEventHandler(ByVal sender As Object, ByVal e As _DMSChartEvents_MouseMoveEvent)
    Public Delegate Sub _DMSChartEvents_MouseDownEventHandler(ByVal sender As Object, ByVal e As _DMSChartEvents_MouseDownEvent)
    Public Delegate Sub _DMSChartEvents_ChartActivatedEventHandler(ByVal sender As Object, ByVal e As _DMSChartEvents_ChartActivatedEvent)

    Public Class AxMSChart
        Inherits Control
        Implements ISupportInitialize

        Public Event SeriesSelected As _DMSChartEvents_SeriesSelectedEventHandler
        Public Event PointSelected As _DMSChartEvents_PointSelectedEventHandler
        Public Event MouseMoveEvent As _DMSChartEvents_MouseMoveEventHandler
        Public Event MouseDownEvent As _DMSChartEvents_MouseDownEventHandler
        Public Event ChartActivated As _DMSChartEvents_ChartActivatedEventHandler

        ' The data grid: values by (row, column), 0-based; NaN marks an empty cell.
        Private mdblData(-1, 0) As Double
        Private ReadOnly mstrRowLabels As New List(Of String)
        Private ReadOnly mstrColumnLabels As New List(Of String) From {"C1"}
        Private mshtRow As Short = 1
        Private mshtColumn As Short = 1
        Private menmChartType As VtChChartType = VtChChartType.VtChChartType2dBar
        Private mblnShowLegend As Boolean
        Private mshtSelectedSeries As Short
        Private menmSelectedPart As VtChPartType = VtChPartType.VtChPartTypeChart
        Private mshtSelectedIndexes() As Short = {0, 0, 0, 0}

        Public ReadOnly Property Plot() As Plot
        Public ReadOnly Property Backdrop() As Backdrop
        Public ReadOnly Property Legend() As Legend
        Public ReadOnly Property Footnote() As Footnote
        Public Property AllowSelections() As Boolean = True
        Public Property AllowSeriesSelection() As Boolean = True
        Public Property OcxState() As AxHost.State
        Public Property ContainingControl() As ContainerControl
        Public Property DataSource() As MSDATASRC.DataSource

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            Plot = New Plot(Me)
            Backdrop = New Backdrop(Me)
            Legend = New Legend(Me)
            Footnote = New Footnote(Me)
        End Sub

        ''' <summary>
        ''' Empty, as is EndInit, so OcxState is only stored and never applied to the chart, unlike
        ''' an AxHost wrapper, whose initialisation restores the control's saved properties from it.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

#Region "Data"
        ''' <summary>
        ''' A two-dimensional array: a first column of strings gives the row labels, a first row
        ''' of strings gives the column labels, the rest are the values (one column per series).
        ''' Reading it gives the labels back in row 0 and column 0.
        ''' </summary>
        Public Property ChartData() As Object
            Get
                Dim objData(RowCount, ColumnCount) As Object
                objData(0, 0) = ""
                For intColumn As Integer = 1 To ColumnCount
                    objData(0, intColumn) = mstrColumnLabels(intColumn - 1)
                Next
                For intRow As Integer = 1 To RowCount
                    objData(intRow, 0) = mstrRowLabels(intRow - 1)
                    For intColumn As Integer = 1 To ColumnCount
                        If Not Double.IsNaN(mdblData(intRow - 1, intColumn - 1)) Then objData(intRow, intColumn) = mdblData(intRow - 1, intColumn - 1)
                    Next
                Next
                Return objData
            End Get
            Set(ByVal Value As Object)
                Dim objArray As Array = CType(Value, Array)
                If objArray.Rank = 1 Then
                    Dim objColumn(objArray.Length - 1, 0) As Object
                    For intIndex As Integer = 0 To objArray.Length - 1
                        objColumn(intIndex, 0) = objArray.GetValue(objArray.GetLowerBound(0) + intIndex)
                    Next
                    objArray = objColumn
                End If
                Dim intFirstRow As Integer = objArray.GetLowerBound(0)
                Dim intLastRow As Integer = objArray.GetUpperBound(0)
                Dim intFirstColumn As Integer = objArray.GetLowerBound(1)
                Dim intLastColumn As Integer = objArray.GetUpperBound(1)
                Dim blnRowLabels As Boolean = intLastColumn > intFirstColumn AndAlso TypeOf objArray.GetValue(intLastRow, intFirstColumn) Is String
                Dim blnColumnLabels As Boolean = intLastRow > intFirstRow AndAlso TypeOf objArray.GetValue(intFirstRow, intLastColumn) Is String
                Dim intDataRow As Integer = intFirstRow + If(blnColumnLabels, 1, 0)
                Dim intDataColumn As Integer = intFirstColumn + If(blnRowLabels, 1, 0)
                Dim intRows As Integer = intLastRow - intDataRow + 1
                Dim intColumns As Integer = intLastColumn - intDataColumn + 1

                ReDim mdblData(intRows - 1, intColumns - 1)
                mstrRowLabels.Clear()
                For intRow As Integer = 0 To intRows - 1
                    mstrRowLabels.Add(If(blnRowLabels, CStr(objArray.GetValue(intDataRow + intRow, intFirstColumn)), "R" & (intRow + 1)))
                    For intColumn As Integer = 0 To intColumns - 1
                        mdblData(intRow, intColumn) = ToValue(objArray.GetValue(intDataRow + intRow, intDataColumn + intColumn))
                    Next
                Next
                SetColumnLabelCount(intColumns)
                If blnColumnLabels Then
                    For intColumn As Integer = 0 To intColumns - 1
                        mstrColumnLabels(intColumn) = CStr(objArray.GetValue(intFirstRow, intDataColumn + intColumn))
                    Next
                End If
                If mshtRow > RowCount Then mshtRow = 1
                If mshtColumn > ColumnCount Then mshtColumn = 1
                Redraw()
            End Set
        End Property

        Public Property ColumnCount() As Short
            Get
                Return CShort(mstrColumnLabels.Count)
            End Get
            Set(ByVal Value As Short)
                Dim dblData(RowCount - 1, Value - 1) As Double
                For intRow As Integer = 0 To RowCount - 1
                    For intColumn As Integer = 0 To Value - 1
                        dblData(intRow, intColumn) = If(intColumn < ColumnCount, mdblData(intRow, intColumn), Double.NaN)
                    Next
                Next
                mdblData = dblData
                SetColumnLabelCount(Value)
                Redraw()
            End Set
        End Property

        ''' <summary>
        ''' Read-only in this stub, unlike MSChart, where RowCount can be set; here the number of
        ''' rows changes only when ChartData is assigned.
        ''' </summary>
        Public ReadOnly Property RowCount() As Short
            Get
                Return CShort(mstrRowLabels.Count)
            End Get
        End Property

        ''' <summary>
        ''' Row and Column (1-based) pick the data point that Data, RowLabel and ColumnLabel read
        ''' and write.
        ''' </summary>
        Public Property Row() As Short
            Get
                Return mshtRow
            End Get
            Set(ByVal Value As Short)
                mshtRow = Value
            End Set
        End Property

        Public Property Column() As Short
            Get
                Return mshtColumn
            End Get
            Set(ByVal Value As Short)
                mshtColumn = Value
            End Set
        End Property

        Public Property Data() As String
            Get
                Dim dblValue As Double = mdblData(mshtRow - 1, mshtColumn - 1)
                Return If(Double.IsNaN(dblValue), "", CStr(dblValue))
            End Get
            Set(ByVal Value As String)
                mdblData(mshtRow - 1, mshtColumn - 1) = ToValue(Value)
                Redraw()
            End Set
        End Property

        Public Property RowLabel() As String
            Get
                Return mstrRowLabels(mshtRow - 1)
            End Get
            Set(ByVal Value As String)
                mstrRowLabels(mshtRow - 1) = Value
                Redraw()
            End Set
        End Property

        Public Property ColumnLabel() As String
            Get
                Return mstrColumnLabels(mshtColumn - 1)
            End Get
            Set(ByVal Value As String)
                mstrColumnLabels(mshtColumn - 1) = Value
                Redraw()
            End Set
        End Property

        Private Sub SetColumnLabelCount(ByVal pintCount As Integer)
            While mstrColumnLabels.Count > pintCount
                mstrColumnLabels.RemoveAt(mstrColumnLabels.Count - 1)
            End While
            While mstrColumnLabels.Count < pintCount
                mstrColumnLabels.Add("C" & (mstrColumnLabels.Count + 1))
            End While
        End Sub

        Private Shared Function ToValue(ByVal pobjValue As Object) As Double
            If pobjValue Is Nothing OrElse Not IsNumeric(pobjValue) Then Return Double.NaN
            Return CDbl(pobjValue)
        End Function
#End Region

#Region "Look"
        ''' <summary>
        ''' A plain chart type sets every series to the matching series type; a combination keeps
        ''' each series' own type.
        ''' </summary>
        Public Property chartType() As VtChChartType
            Get
                Return menmChartType
            End Get
            Set(ByVal Value As VtChChartType)
                menmChartType = Value
                Dim enmSeriesType As VtChSeriesType = VtChSeriesType.VtChSeriesType2dBar
                ' Chart types not listed here, such as the pie or XY types, set every series to a
                ' 2D bar in this stub, unlike MSChart, which draws them in their own form.
                Select Case Value
                    Case VtChChartType.VtChChartType2dCombination, VtChChartType.VtChChartType3dCombination
                        Redraw()
                        Return
                    Case VtChChartType.VtChChartType3dBar : enmSeriesType = VtChSeriesType.VtChSeriesType3dBar
                    Case VtChChartType.VtChChartType3dLine : enmSeriesType = VtChSeriesType.VtChSeriesType3dLine
                    Case VtChChartType.VtChChartType2dLine : enmSeriesType = VtChSeriesType.VtChSeriesType2dLine
                    Case VtChChartType.VtChChartType3dArea : enmSeriesType = VtChSeriesType.VtChSeriesType3dArea
                    Case VtChChartType.VtChChartType2dArea : enmSeriesType = VtChSeriesType.VtChSeriesType2dArea
                    Case VtChChartType.VtChChartType3dStep : enmSeriesType = VtChSeriesType.VtChSeriesType3dStep
                    Case VtChChartType.VtChChartType2dStep : enmSeriesType = VtChSeriesType.VtChSeriesType2dStep
                End Select
                For intSeries As Integer = 1 To ColumnCount
                    Plot.SeriesCollection(intSeries).SeriesType = enmSeriesType
                Next
                Redraw()
            End Set
        End Property

        Public Property ShowLegend() As Boolean
            Get
                Return mblnShowLegend
            End Get
            Set(ByVal Value As Boolean)
                mblnShowLegend = Value
                Redraw()
            End Set
        End Property

        ''' <summary>
        ''' Keeps the part the code selects (the series that a click selects is kept apart and
        ''' drawn with a thicker line).
        ''' </summary>
        Public Sub SelectPart(ByVal part As VtChPartType, ByVal index1 As Short, ByVal index2 As Short, ByVal index3 As Short, ByVal index4 As Short)
            ' The part and its indexes are only stored: nothing reads them back or redraws, so a
            ' part selected from code shows no selection mark, unlike MSChart, which marks the
            ' selected part.
            menmSelectedPart = part
            mshtSelectedIndexes = New Short() {index1, index2, index3, index4}
        End Sub

        ''' <summary>
        ''' Finds the part under a point given in twips: a drawn bar or line point gives
        ''' VtChPartTypeSeries with the series (column) in index1 and the data point (row) in
        ''' index2; elsewhere in the plot VtChPartTypePlot, outside it VtChPartTypeChart.
        ''' </summary>
        Public Sub TwipsToChartPart(ByVal xVal As Integer, ByVal yVal As Integer, ByRef part As VtChPartType, ByRef index1 As Short, ByRef index2 As Short, ByRef index3 As Short, ByRef index4 As Short)
            Dim objPoint As Point
            Using objGraphics As Graphics = CreateGraphics()
                objPoint = New Point(CInt(xVal * objGraphics.DpiX / 1440), CInt(yVal * objGraphics.DpiY / 1440))
            End Using
            ' Only drawn series elements, the plot area and the rest of the chart are told apart,
            ' so the legend, axes, titles and footnote come back as Plot or Chart, unlike MSChart,
            ' which names those parts; index3 and index4 always come back as 0.
            part = HitTest(objPoint, index1, index2)
            index3 = 0
            index4 = 0
        End Sub

        Friend Sub Redraw()
            If IsHandleCreated AndAlso Not InvokeRequired Then Invalidate()
        End Sub
#End Region

#Region "Drawing"
        Private Function PlotArea() As Rectangle
            Dim intTop As Integer = If(mblnShowLegend, 30, 12)
            Dim intRight As Integer = If(HasSecondaryAxis(), 70, 20)
            Return New Rectangle(70, intTop, Math.Max(Width - 70 - intRight, 1), Math.Max(Height - intTop - 50, 1))
        End Function

        Private Function HasSecondaryAxis() As Boolean
            For intSeries As Integer = 1 To ColumnCount
                If Plot.SeriesCollection(intSeries).SecondaryAxis Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' The axis range: the scale's own Minimum and Maximum when Auto is off, else the span of
        ''' the values of the series on that axis, from 0 up where all are positive.
        ''' </summary>
        Private Sub GetRange(ByVal pblnSecondary As Boolean, ByRef pdblMinimum As Double, ByRef pdblMaximum As Double)
            Dim objScale As ValueScale = Plot.Axis(If(pblnSecondary, VtChAxisId.VtChAxisIdY2, VtChAxisId.VtChAxisIdY)).ValueScale
            If Not objScale.Auto AndAlso objScale.Maximum > objScale.Minimum Then
                pdblMinimum = objScale.Minimum
                pdblMaximum = objScale.Maximum
                Return
            End If
            pdblMinimum = 0
            pdblMaximum = 0
            For intColumn As Integer = 1 To ColumnCount
                If Plot.SeriesCollection(intColumn).SecondaryAxis = pblnSecondary Then
                    For intRow As Integer = 0 To RowCount - 1
                        Dim dblValue As Double = mdblData(intRow, intColumn - 1)
                        If Not Double.IsNaN(dblValue) Then
                            pdblMinimum = Math.Min(pdblMinimum, dblValue)
                            pdblMaximum = Math.Max(pdblMaximum, dblValue)
                        End If
                    Next
                End If
            Next
            If pdblMaximum <= pdblMinimum Then pdblMaximum = pdblMinimum + 1
        End Sub

        Private Function ValueToY(ByVal pdblValue As Double, ByVal pblnSecondary As Boolean, ByVal pobjPlot As Rectangle) As Integer
            Dim dblMinimum, dblMaximum As Double
            GetRange(pblnSecondary, dblMinimum, dblMaximum)
            Dim dblValue As Double = Math.Max(dblMinimum, Math.Min(dblMaximum, pdblValue))
            Return pobjPlot.Bottom - CInt((dblValue - dblMinimum) / (dblMaximum - dblMinimum) * pobjPlot.Height)
        End Function

        ''' <summary>
        ''' Where a data point is drawn: the bar, or a small square round the line's point; empty
        ''' for an empty cell.
        ''' </summary>
        Private Function ElementBounds(ByVal pintColumn As Integer, ByVal pintRow As Integer, ByVal pobjPlot As Rectangle) As Rectangle
            Dim dblValue As Double = mdblData(pintRow, pintColumn - 1)
            If Double.IsNaN(dblValue) Then Return Rectangle.Empty
            Dim objSeries As Series = Plot.SeriesCollection(pintColumn)
            Dim sngSlot As Single = CSng(pobjPlot.Width / Math.Max(RowCount, 1))
            Dim intY As Integer = ValueToY(dblValue, objSeries.SecondaryAxis, pobjPlot)
            Dim intCentre As Integer = pobjPlot.Left + CInt(sngSlot * (pintRow + 0.5))
            If Not objSeries.IsBar Then Return New Rectangle(intCentre - 4, intY - 4, 8, 8)
            Dim intBars, intBarIndex As Integer
            For intSeries As Integer = 1 To ColumnCount
                If Plot.SeriesCollection(intSeries).IsBar Then
                    If intSeries = pintColumn Then intBarIndex = intBars
                    intBars += 1
                End If
            Next
            Dim sngBarWidth As Single = Math.Max(sngSlot * 0.8F / intBars, 1)
            Dim intLeft As Integer = pobjPlot.Left + CInt(sngSlot * pintRow + sngSlot * 0.1F + sngBarWidth * intBarIndex)
            Dim intBase As Integer = ValueToY(0, objSeries.SecondaryAxis, pobjPlot)
            Return New Rectangle(intLeft, Math.Min(intY, intBase), Math.Max(CInt(sngBarWidth), 1), Math.Max(Math.Abs(intBase - intY), 1))
        End Function

        Private Function HitTest(ByVal pobjPoint As Point, ByRef pshtSeries As Short, ByRef pshtDataPoint As Short) As VtChPartType
            Dim objPlot As Rectangle = PlotArea()
            pshtSeries = 0
            pshtDataPoint = 0
            For intColumn As Integer = ColumnCount To 1 Step -1
                For intRow As Integer = 0 To RowCount - 1
                    If ElementBounds(intColumn, intRow, objPlot).Contains(pobjPoint) Then
                        pshtSeries = CShort(intColumn)
                        pshtDataPoint = CShort(intRow + 1)
                        Return VtChPartType.VtChPartTypeSeries
                    End If
                Next
            Next
            Return If(objPlot.Contains(pobjPoint), VtChPartType.VtChPartTypePlot, VtChPartType.VtChPartTypeChart)
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim objGraphics As Graphics = e.Graphics
            Dim objPlot As Rectangle = PlotArea()
            objGraphics.Clear(If(Backdrop.Fill.Style = VtFillStyle.VtFillStyleBrush, Backdrop.Fill.Brush.FillColor.ToColor(), BackColor))
            If Plot.Wall.Brush.Style <> VtBrushStyle.VtBrushStyleNull Then
                Using objBrush As New SolidBrush(Plot.Wall.Brush.FillColor.ToColor())
                    objGraphics.FillRectangle(objBrush, objPlot)
                End Using
            End If
            DrawValueAxis(objGraphics, objPlot, False)
            If HasSecondaryAxis() Then DrawValueAxis(objGraphics, objPlot, True)
            DrawCategoryAxis(objGraphics, objPlot)
            For intColumn As Integer = 1 To ColumnCount
                DrawSeries(objGraphics, objPlot, intColumn)
            Next
            If Plot.Backdrop.Frame.Style <> VtFrameStyle.VtFrameStyleNull Then objGraphics.DrawRectangle(Pens.Gray, objPlot.Left - 2, objPlot.Top - 2, objPlot.Width + 4, objPlot.Height + 4)
            If mblnShowLegend Then DrawLegend(objGraphics)
            Using objBrush As New SolidBrush(Footnote.VtFont.VtColor.ToColor())
                Dim objSize As SizeF = objGraphics.MeasureString(Footnote.Text, Font)
                Dim sngLeft As Single = 4
                ' Only Bottom and BottomRight are honoured; any other location draws the footnote
                ' at the bottom left, unlike MSChart, which places it where Location says.
                If Footnote.Location.LocationType = VtChLocationType.VtChLocationTypeBottomRight Then sngLeft = Width - objSize.Width - 4
                If Footnote.Location.LocationType = VtChLocationType.VtChLocationTypeBottom Then sngLeft = (Width - objSize.Width) / 2
                objGraphics.DrawString(Footnote.Text, Font, objBrush, sngLeft, Height - objSize.Height - 2)
            End Using
        End Sub

        Private Sub DrawValueAxis(ByVal pobjGraphics As Graphics, ByVal pobjPlot As Rectangle, ByVal pblnSecondary As Boolean)
            Dim objAxis As Axis = Plot.Axis(If(pblnSecondary, VtChAxisId.VtChAxisIdY2, VtChAxisId.VtChAxisIdY))
            Dim dblMinimum, dblMaximum As Double
            GetRange(pblnSecondary, dblMinimum, dblMaximum)
            Dim intDivisions As Integer = If(objAxis.ValueScale.MajorDivision > 0, CInt(objAxis.ValueScale.MajorDivision), 5)
            Dim intAxisX As Integer = If(pblnSecondary, pobjPlot.Right, pobjPlot.Left)
            Using objGridPen As New System.Drawing.Pen(objAxis.AxisGrid.MajorPen.VtColor.ToColor()), objLabelBrush As New SolidBrush(objAxis.Labels(1).VtFont.VtColor.ToColor()), objAxisPen As New System.Drawing.Pen(objAxis.Pen.VtColor.ToColor()), objTitleBrush As New SolidBrush(objAxis.AxisTitle.VtFont.VtColor.ToColor())
                For intDivision As Integer = 0 To intDivisions
                    Dim dblValue As Double = dblMinimum + (dblMaximum - dblMinimum) * intDivision / intDivisions
                    Dim intY As Integer = ValueToY(dblValue, pblnSecondary, pobjPlot)
                    If Not pblnSecondary AndAlso objAxis.AxisGrid.MajorPen.Style <> VtPenStyle.VtPenStyleNull Then pobjGraphics.DrawLine(objGridPen, pobjPlot.Left, intY, pobjPlot.Right, intY)
                    Dim strLabel As String = If(objAxis.Labels(1).Format = "", dblValue.ToString("0.##"), dblValue.ToString(objAxis.Labels(1).Format))
                    Dim objSize As SizeF = pobjGraphics.MeasureString(strLabel, Font)
                    pobjGraphics.DrawString(strLabel, Font, objLabelBrush, If(pblnSecondary, intAxisX + 3, intAxisX - objSize.Width - 3), intY - objSize.Height / 2)
                Next
                pobjGraphics.DrawLine(objAxisPen, intAxisX, pobjPlot.Top, intAxisX, pobjPlot.Bottom)
                pobjGraphics.DrawString(objAxis.AxisTitle.Text, Font, objTitleBrush, If(pblnSecondary, intAxisX + 3, 2), pobjPlot.Top - Font.Height - 2)
            End Using
        End Sub

        Private Sub DrawCategoryAxis(ByVal pobjGraphics As Graphics, ByVal pobjPlot As Rectangle)
            Dim objAxis As Axis = Plot.Axis(VtChAxisId.VtChAxisIdX)
            Dim sngSlot As Single = CSng(pobjPlot.Width / Math.Max(RowCount, 1))
            Dim intStep As Integer = Math.Max(1, CInt(Math.Ceiling(60 / sngSlot)))
            Using objGridPen As New System.Drawing.Pen(objAxis.AxisGrid.MajorPen.VtColor.ToColor()), objLabelBrush As New SolidBrush(objAxis.Labels(1).VtFont.VtColor.ToColor()), objAxisPen As New System.Drawing.Pen(objAxis.Pen.VtColor.ToColor()), objTitleBrush As New SolidBrush(objAxis.AxisTitle.VtFont.VtColor.ToColor())
                For intRow As Integer = 0 To RowCount - 1 Step intStep
                    Dim intX As Integer = pobjPlot.Left + CInt(sngSlot * (intRow + 0.5))
                    If objAxis.AxisGrid.MajorPen.Style <> VtPenStyle.VtPenStyleNull Then pobjGraphics.DrawLine(objGridPen, intX, pobjPlot.Top, intX, pobjPlot.Bottom)
                    Dim objSize As SizeF = pobjGraphics.MeasureString(mstrRowLabels(intRow), Font)
                    pobjGraphics.DrawString(mstrRowLabels(intRow), Font, objLabelBrush, intX - objSize.Width / 2, pobjPlot.Bottom + 3)
                Next
                pobjGraphics.DrawLine(objAxisPen, pobjPlot.Left, pobjPlot.Bottom, pobjPlot.Right, pobjPlot.Bottom)
                Dim objTitleSize As SizeF = pobjGraphics.MeasureString(objAxis.AxisTitle.Text, Font)
                pobjGraphics.DrawString(objAxis.AxisTitle.Text, Font, objTitleBrush, pobjPlot.Left + (pobjPlot.Width - objTitleSize.Width) / 2, pobjPlot.Bottom + Font.Height + 4)
            End Using
        End Sub

        ''' <summary>
        ''' Bars take the fill colour of the series' data points, lines its pen colour.
        ''' </summary>
        Private Sub DrawSeries(ByVal pobjGraphics As Graphics, ByVal pobjPlot As Rectangle, ByVal pintColumn As Integer)
            Dim objSeries As Series = Plot.SeriesCollection(pintColumn)
            Dim intWidth As Integer = If(pintColumn = mshtSelectedSeries, 3, 1)
            ' Every series is drawn flat, a bar as a 2D rectangle and anything else as a plain
            ' polyline, so 3D, area and step series get no depth, fill or steps, unlike MSChart.
            If objSeries.IsBar Then
                Using objBrush As New SolidBrush(objSeries.DataPoints(-1).Brush.FillColor.ToColor()), objPen As New System.Drawing.Pen(Color.Gray, intWidth)
                    For intRow As Integer = 0 To RowCount - 1
                        Dim objBar As Rectangle = ElementBounds(pintColumn, intRow, pobjPlot)
                        If Not objBar.IsEmpty Then
                            pobjGraphics.FillRectangle(objBrush, objBar)
                            If intWidth > 1 Then pobjGraphics.DrawRectangle(objPen, objBar)
                        End If
                    Next
                End Using
            Else
                Dim objPoints As New List(Of Point)
                For intRow As Integer = 0 To RowCount - 1
                    Dim objBounds As Rectangle = ElementBounds(pintColumn, intRow, pobjPlot)
                    If Not objBounds.IsEmpty Then objPoints.Add(New Point(objBounds.Left + 4, objBounds.Top + 4))
                Next
                Using objPen As New System.Drawing.Pen(objSeries.Pen.VtColor.ToColor(), intWidth)
                    If objPoints.Count > 1 Then pobjGraphics.DrawLines(objPen, objPoints.ToArray())
                    If objSeries.SeriesMarker.Show Then
                        For Each objPoint As Point In objPoints
                            pobjGraphics.DrawRectangle(objPen, objPoint.X - 2, objPoint.Y - 2, 4, 4)
                        Next
                    End If
                End Using
            End If
        End Sub

        Private Sub DrawLegend(ByVal pobjGraphics As Graphics)
            Dim sngLeft As Single = 70
            Using objBrush As New SolidBrush(Legend.VtFont.VtColor.ToColor())
                For intColumn As Integer = 1 To ColumnCount
                    Dim objSeries As Series = Plot.SeriesCollection(intColumn)
                    Dim strText As String = If(objSeries.LegendText = "", mstrColumnLabels(intColumn - 1), objSeries.LegendText)
                    Using objKey As New SolidBrush(If(objSeries.IsBar, objSeries.DataPoints(-1).Brush.FillColor.ToColor(), objSeries.Pen.VtColor.ToColor()))
                        pobjGraphics.FillRectangle(objKey, sngLeft, 6, 10, 10)
                    End Using
                    pobjGraphics.DrawString(strText, Font, objBrush, sngLeft + 14, 4)
                    sngLeft += 30 + pobjGraphics.MeasureString(strText, Font).Width
                Next
            End Using
        End Sub
#End Region

#Region "Events"
        Private Shared Function ButtonOf(ByVal penmButtons As MouseButtons) As Short
            Dim shtButton As Short
            If (penmButtons And MouseButtons.Left) <> 0 Then shtButton = shtButton Or 1S
            If (penmButtons And MouseButtons.Right) <> 0 Then shtButton = shtButton Or 2S
            If (penmButtons And MouseButtons.Middle) <> 0 Then shtButton = shtButton Or 4S
            Return shtButton
        End Function

        Private Shared Function ShiftOf() As Short
            Dim shtShift As Short
            If (ModifierKeys And Keys.Shift) <> 0 Then shtShift = shtShift Or 1S
            If (ModifierKeys And Keys.Control) <> 0 Then shtShift = shtShift Or 2S
            If (ModifierKeys And Keys.Alt) <> 0 Then shtShift = shtShift Or 4S
            Return shtShift
        End Function

        ''' <summary>
        ''' The chart's mouse flags: 4 with Shift held, 8 with Control held.
        ''' </summary>
        Private Shared Function MouseFlagsOf() As Integer
            Dim intFlags As Integer
            If (ModifierKeys And Keys.Shift) <> 0 Then intFlags = intFlags Or 4
            If (ModifierKeys And Keys.Control) <> 0 Then intFlags = intFlags Or 8
            Return intFlags
        End Function

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            RaiseEvent MouseMoveEvent(Me, New _DMSChartEvents_MouseMoveEvent(ButtonOf(e.Button), ShiftOf(), e.X, e.Y))
        End Sub

        ''' <summary>
        ''' A click on a series that is not selected selects it (SeriesSelected); a click on the
        ''' selected series selects the data point under the mouse (PointSelected).
        ''' </summary>
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            RaiseEvent MouseDownEvent(Me, New _DMSChartEvents_MouseDownEvent(ButtonOf(e.Button), ShiftOf(), e.X, e.Y))
            If e.Button <> MouseButtons.Left OrElse Not AllowSelections Then Return
            Dim shtSeries, shtDataPoint As Short
            If HitTest(e.Location, shtSeries, shtDataPoint) <> VtChPartType.VtChPartTypeSeries Then Return
            If AllowSeriesSelection AndAlso shtSeries <> mshtSelectedSeries Then
                mshtSelectedSeries = shtSeries
                Redraw()
                SelectPart(VtChPartType.VtChPartTypeSeries, shtSeries, 0, 0, 0)
                RaiseEvent SeriesSelected(Me, New _DMSChartEvents_SeriesSelectedEvent(shtSeries, MouseFlagsOf(), 0))
            Else
                SelectPart(VtChPartType.VtChPartTypePoint, shtSeries, shtDataPoint, 0, 0)
                RaiseEvent PointSelected(Me, New _DMSChartEvents_PointSelectedEvent(shtSeries, shtDataPoint, MouseFlagsOf(), 0))
            End If
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            RaiseEvent ChartActivated(Me, New _DMSChartEvents_ChartActivatedEvent(MouseFlagsOf(), 0))
        End Sub
#End Region

    End Class

End Namespace
