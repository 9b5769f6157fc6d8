' Exposes the display settings of a market-watch grid, which arrive as one record string, as typed
' .NET values: a font, a set of colors and a tick fill style. The constructor hands the string to
' a RecordHelper. Every property then looks up one named field in row ROW_DATA_START through that
' helper and converts it on each read, so nothing is cached. Because the helper is created only in
' New, any property can be read once an instance exists.
Imports System.Runtime.InteropServices
Imports Constants.WindowConstants
Imports Constants.GridConstants
Imports Constants.General
Imports RecordSplitter
Public Class clsReadColors
	''' <summary>
	''' Raw record text kept as received; only the helper created from it is read afterwards.
	''' </summary>
	Private mstrData As String
	Private mobjRecordHelper As RecordHelper

	Public ReadOnly Property GridFont() As System.Drawing.Font
		Get
			Dim iFontStyle As Integer = 0
			' The field is a comma-separated list: face name, size, then two optional style flags.
			Dim arrMyFont() As String = mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.GridFont) _
			.Split(CType(",", Char))
			' With fewer than four entries the style stays 0 (Regular). Entries 0 and 1 are still
			' read below, so a field with fewer than two entries throws there.
			If arrMyFont.Length = 4 Then
				' Adds 1 (FontStyle.Bold) and 2 (FontStyle.Italic) when a flag compares equal to
				' True, so both flags set gives 3, which is Bold Or Italic.
				If Convert.ToInt16(arrMyFont(2)) = True Then iFontStyle += 1
				If Convert.ToInt16(arrMyFont(3)) = True Then iFontStyle += 2
			End If

			' Size is in pixels, not points, so "Arial,12" gives a 12-pixel font. Each read builds
			' a new Font, which the caller must dispose.
			Dim objFont As System.Drawing.Font = New System.Drawing.Font(arrMyFont(0), _
				Convert.ToSingle(arrMyFont(1)), CType(iFontStyle, System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Pixel)
			Return objFont

		End Get
	End Property

	''' <summary>
	''' Color fields hold one signed 32-bit ARGB integer. For example, -16777216 is &amp;HFF000000,
	''' which Color.FromArgb reads as opaque black. A field that is not numeric makes CInt throw.
	''' </summary>
	Public ReadOnly Property GridBGColor() As System.Drawing.Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.BGColor)))
		End Get
	End Property
	Public ReadOnly Property GridFGColor() As System.Drawing.Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.FGColor)))
		End Get
	End Property
	''' <summary>
	''' The Up, Down and Nochange groups each supply fill and border colors in a BG and an FG
	''' variant, plus a font color. They all follow the same lookup-and-convert pattern as
	''' GridBGColor.
	''' </summary>
	Public ReadOnly Property CellUpFillBGColor() As System.Drawing.Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.UpFillBGColor)))
		End Get
	End Property
	Public ReadOnly Property CellUpBorderBGColor() As System.Drawing.Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.UpBorderBGColor)))
		End Get
	End Property
	Public ReadOnly Property CellUpFillFGColor() As System.Drawing.Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.UpFillFGColor)))
		End Get
	End Property
	Public ReadOnly Property CellUpBorderFGColor() As System.Drawing.Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.UpBorderFGColor)))
		End Get
	End Property

	Public ReadOnly Property CellUpFontColor() As System.Drawing.Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.UpFontColor)))
		End Get
	End Property

	Public ReadOnly Property CellDownFillFGColor() As System.Drawing.Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.DownFillFGColor)))
		End Get
	End Property
	Public ReadOnly Property CellDownBorderFGColor() As System.Drawing.Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.DownBorderFGColor)))
		End Get
	End Property
	Public ReadOnly Property CellDownFillBGColor() As System.Drawing.Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.DownFillBGColor)))
		End Get
	End Property
	Public ReadOnly Property CellDownBorderBGColor() As System.Drawing.Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.DownBorderBGColor)))
		End Get
	End Property
	Public ReadOnly Property CellDownFontColor() As System.Drawing.Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.DownFontColor)))
		End Get
	End Property

	Public ReadOnly Property CellNochangeFillBGColor() As System.Drawing.Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.NochangeFillBGColor)))
		End Get
	End Property
	Public ReadOnly Property CellNochangeBorderBGColor() As System.Drawing.Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.NochangeBorderBGColor)))
		End Get
	End Property
	Public ReadOnly Property CellNochangeFillFGColor() As System.Drawing.Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.NochangeFillFGColor)))
		End Get
	End Property
	Public ReadOnly Property CellNochangeBorderFGColor() As System.Drawing.Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.NochangeBorderFGColor)))
		End Get
	End Property
	Public ReadOnly Property CellNoChangeFontColor() As System.Drawing.Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.NoChangeFontColor)))
		End Get
	End Property
	Public ReadOnly Property RowSelectBGColor() As System.Drawing.Color
		Get
			Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.RowSelectBGColor)))
		End Get
	End Property
	Public ReadOnly Property GridLinesColor() As System.Drawing.Color
		Get
			' Unlike the other colors, this one is looked up by the literal field name "GridLines"
			' rather than by a GridConstants entry.
			Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, "GridLines")))
		End Get
	End Property
	Public ReadOnly Property TickFillStyle() As Integer
		Get
			' Returned as the raw integer from the record, with no mapping to named styles.
			Return CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constant.GridConstants.MWTickStyle))
		End Get
	End Property

	''' <summary>
	''' Data must be the full record text that RecordHelper parses; every property reads from the
	''' helper built here.
	''' </summary>
	Public Sub New(ByVal Data As String)
		mstrData = Data
		mobjRecordHelper = New RecordHelper(mstrData)
	End Sub
End Class
