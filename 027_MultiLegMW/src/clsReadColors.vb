''' <summary>
''' The grid's font and colours from a settings record (026 clsReadColors) plus the selected-cell
''' colour.
''' </summary>
Public Class clsReadColors
    Inherits Global.MarketWatchControl.clsReadColors

    Private mobjRecordHelper As RecordSplitter.RecordHelper

    Public Sub New(ByVal Data As String)
        MyBase.New(Data)
        mobjRecordHelper = New RecordSplitter.RecordHelper(Data)
    End Sub

    Public ReadOnly Property CellSelectColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(CInt(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constant.GridConstants.CellSelectBGColor)))
        End Get
    End Property

End Class
