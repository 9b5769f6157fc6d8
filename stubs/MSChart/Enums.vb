' Stand-in for the enums of MSChart20Lib (the MSChart ActiveX control, mschrt20.ocx, is not to be
' had): the members the code names, with the control's values (the code also assigns plain numbers).
Public Enum VtChChartType
    VtChChartType3dBar = 0
    VtChChartType2dBar = 1
    VtChChartType3dLine = 2
    VtChChartType2dLine = 3
    VtChChartType3dArea = 4
    VtChChartType2dArea = 5
    VtChChartType3dStep = 6
    VtChChartType2dStep = 7
    VtChChartType3dCombination = 8
    VtChChartType2dCombination = 9
    VtChChartType3dCombo = 8
    VtChChartType2dCombo = 9
    VtChChartType2dPie = 14
End Enum

''' <summary>
''' MSChart also has VtChAxisIdZ (3) for the depth axis of 3D charts. This stub leaves it out, so
''' Plot builds no axis for it.
''' </summary>
Public Enum VtChAxisId
    VtChAxisIdX = 0
    VtChAxisIdY = 1
    VtChAxisIdY2 = 2
End Enum

Public Enum VtChSeriesType
    VtChSeriesType3dBar = 0
    VtChSeriesType2dBar = 1
    VtChSeriesType3dHorizontalBar = 2
    VtChSeriesType2dHorizontalBar = 3
    VtChSeriesType3dClusteredBar = 4
    VtChSeriesType3dLine = 5
    VtChSeriesType2dLine = 6
    VtChSeriesType3dArea = 7
    VtChSeriesType2dArea = 8
    VtChSeriesType3dStep = 9
    VtChSeriesType2dStep = 10
End Enum

Public Enum VtChLocationType
    VtChLocationTypeTop = 0
    VtChLocationTypeTopLeft = 1
    VtChLocationTypeTopRight = 2
    VtChLocationTypeLeft = 3
    VtChLocationTypeRight = 4
    VtChLocationTypeBottom = 5
    VtChLocationTypeBottomLeft = 6
    VtChLocationTypeBottomRight = 7
End Enum

Public Enum VtChLabelLocationType
    VtChLabelLocationTypeNone = 0
    VtChLabelLocationTypeAbove = 1
    VtChLabelLocationTypeBelow = 2
    VtChLabelLocationTypeCenter = 3
    VtChLabelLocationTypeBase = 4
    VtChLabelLocationTypeInside = 5
    VtChLabelLocationTypeOutside = 6
    VtChLabelLocationTypeLeft = 7
    VtChLabelLocationTypeRight = 8
End Enum

Public Enum VtChPartType
    VtChPartTypeChart = 0
    VtChPartTypeTitle = 1
    VtChPartTypeFootnote = 2
    VtChPartTypeLegend = 3
    VtChPartTypePlot = 4
    VtChPartTypeSeries = 5
    VtChPartTypeSeriesLabel = 6
    VtChPartTypePoint = 7
    VtChPartTypePointLabel = 8
    VtChPartTypeAxis = 9
    VtChPartTypeAxisLabel = 10
    VtChPartTypeAxisTitle = 11
End Enum

Public Enum VtChStats
    VtChStatsMinimum = 1
    VtChStatsMaximum = 2
    VtChStatsMean = 4
    VtChStatsStddev = 8
    VtChStatsRegression = 16
End Enum

Public Enum VtPenStyle
    VtPenStyleNull = 0
    VtPenStyleSolid = 1
    VtPenStyleDashed = 2
    VtPenStyleDotted = 3
    VtPenStyleDashDot = 4
    VtPenStyleDashDotDot = 5
    VtPenStyleDitted = 6
    VtPenStyleDashDit = 7
    VtPenStyleDashDitDit = 8
End Enum

Public Enum VtBrushStyle
    VtBrushStyleNull = 0
    VtBrushStyleSolid = 1
    VtBrushStylePattern = 2
    VtBrushStyleHatched = 3
End Enum

Public Enum VtFillStyle
    VtFillStyleNull = 0
    VtFillStyleBrush = 1
    VtFillStyleGradient = 2
End Enum

Public Enum VtFrameStyle
    VtFrameStyleNull = 0
    VtFrameStyleSingleLine = 1
    VtFrameStyleDoubleLine = 2
    VtFrameStyleThickInner = 3
    VtFrameStyleThickOuter = 4
End Enum

Public Enum VtShadowStyle
    VtShadowStyleNull = 0
    VtShadowStyleDrop = 1
End Enum

Public Enum VtFontEffect
    VtFontEffectStrikeThrough = &H100
    VtFontEffectUnderline = &H200
    VtFontEffect3d = &H400
End Enum

Public Enum VtOrientation
    VtOrientationHorizontal = 0
    VtOrientationVertical = 1
    VtOrientationUp = 2
    VtOrientationDown = 3
End Enum
