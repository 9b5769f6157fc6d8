' Holds the chart program's shared settings and its entry point. The table-name constants,
' column-name classes and column enums work in pairs: each enum member is the array slot where
' GetHistColNames or GetIntraColNames puts the matching name, so column lists come out in enum
' order. GetNamesArray and GetValuesArray build five-slot name and value lists indexed by
' Parameters, paired by position. Main restores a saved BusinessLogic from a file beside the
' executable, keeps the first command-line argument, makes sure the chart data folder exists and
' then runs frmChartsExe until it closes.
#Region " Options "

Option Explicit On
Option Strict On

#End Region

#Region " Imports "

Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports Utilities
#End Region

Module modStartUp
#Region " Chart Database Table Parameters "
    ''These are paramaters to link to where the data files are


    'Historical Daily data table
    Public Const HISTORICALTBLNM As String = "tblhistoricalData"

    ''' <summary>
    ''' Column names for the historical table; each field pairs with the HistTblColums member in the
    ''' same position, and GetHistColNames copies them into an array in that order.
    ''' </summary>
    Public Class HistTblColName
        Public Shared id As String = "id"
        Public Shared Histtoken As String = "Histtoken"
        Public Shared HistDate As String = "HistDate"
        Public Shared HistOpen As String = "HistOpen"
        Public Shared HistHigh As String = "HistHigh"
        Public Shared HistLow As String = "HistLow"
        Public Shared HistClose As String = "HistClose"
        Public Shared HistVolume As String = "HistVolume"
        Public Shared HistLtp As String = "HistLtp"
    End Class

    ''' <summary>
    ''' Member order fixes array slots, with Id at 0 through HistLtp at 8. NoOFColumns (9) is the
    ''' count, not a column, so it must stay last when a column is added.
    ''' </summary>
    Public Enum HistTblColums
        'Od Id
        Id
        'Historical token
        HistToken
        'Date property
        HistDate
        'Open prise
        HistOpen
        'Hight prise
        HistHigh
        'low prise
        HistLow
        'Close prise
        HistClose
        'Volume
        HistVolume
        'Ltp prise
        HistLtp
        'No of columns
        NoOFColumns
    End Enum

    'Intraday table
    Public Const INTRADAYTBLNM As String = "tblIntraday"

    ''' <summary>
    ''' Column names for the intraday table, paired by position with IntraTblColumns and copied out
    ''' by GetIntraColNames.
    ''' </summary>
    Public Class IntraTblColName
        Public Shared id As String = "id"
        Public Shared Intratoken As String = "Intratoken"
        Public Shared IntraDate As String = "IntraDate"
        Public Shared IntraOpen As String = "IntraOpen"
        Public Shared IntraHigh As String = "IntraHigh"
        Public Shared IntraLow As String = "IntraLow"
        Public Shared IntraClose As String = "IntraClose"
        Public Shared IntraVolume As String = "IntraVolume"
        Public Shared IntraLtp As String = "IntraLtp"
    End Class

    ''' <summary>
    ''' Same layout as HistTblColums: id is slot 0, IntraLtp is slot 8, and NoOFColumns must stay
    ''' last because it sizes the name array.
    ''' </summary>
    Public Enum IntraTblColumns
        'Oid Id
        id
        'Intraday token
        Intratoken
        'Intraday Date
        IntraDate
        'Intraday Open
        IntraOpen
        'Intraday high
        IntraHigh
        'Intraday Low
        IntraLow
        'Intraday Close
        IntraClose
        'Intraday volume
        IntraVolume
        'Intraday  Ltp
        IntraLtp
        'No of col
        NoOFColumns
    End Enum

#End Region

#Region " Declarations "

    ''' <summary>
    ''' Each name starts with a backslash because it is appended directly to
    ''' Application.StartupPath, which has no trailing separator.
    ''' </summary>
    Public Const CHARTBASEDBFILE As String = "\ChartBaseDB.db"
    Public Const INTRADAYBASEDBFILE As String = "\IntraDayData.db"
    Public Const CHARTCOLORS_FILE As String = "\ChartColors.txt"
    Public Const CHARTDBFILE As String = "\ChartsData"
    ''' <summary>
    ''' Names a folder inside the CHARTDBFILE folder, so that folder has to exist first; Main
    ''' creates it.
    ''' </summary>
    Public Const INTRADBFILE As String = "\ChartsData\IntraDayData"
    ''' <summary>
    ''' Main deserializes mobjBusinessLogic from this file when it exists; otherwise
    ''' mobjBusinessLogic stays Nothing.
    ''' </summary>
    Public mstrDataFile As String = "\BusinessLogic.data"
    Public gobjChartsColl As Hashtable
    Public gfrmMdiMain As frmChartsExe
    Public mobjSocketHelper As SocketHelper
    Public gstrActiveChartKey As String = ""
    Public mstrTitle As String = "Chart"
    Public mobjBusinessLogic As BusinessLogic
    Public mstrKeyValue As String = ""

    ''' <summary>
    ''' Token, ChartType and MaxID give slots 0 to 2 in the lists from GetNamesArray and
    ''' GetValuesArray; ARRAY_SIZE equals 3, the count of those named slots.
    ''' </summary>
    Public Enum Parameters
        Token
        ChartType
        MaxID
        ARRAY_SIZE
    End Enum

    Public Structure BarData
        Public jDateVal As Date
        Public OpenPrice As Double
        Public HighPrice As Double
        Public LowPrice As Double
        Public ClosePrice As Double
        Public Volume As Double
        Public Ltp As Double
    End Structure

#End Region

#Region " Functions "

    ''' <summary>
    ''' Converts a numeric string to fixed decimals with commas removed: equity values get two
    ''' places, every other market four. For example, "1234.5678" gives "1234.57" for equity and
    ''' "1234.5678" otherwise, under a culture that groups with commas. CDbl throws on text that is
    ''' not a number.
    ''' </summary>
    Public Function getFormattedValue(ByVal pstrValue As String, ByVal pstrMkt As String) As String
        If pstrMkt = Constants.General.MKT_EQUITY_VALUE Then
            'value has to be formatted to toatl turnover format
            Return CDbl(pstrValue).ToString("N2").Replace(",", "")
        Else
            Return CDbl(pstrValue).ToString("N4").Replace(",", "")
        End If
    End Function

    Public Function GetNamesArray() As ArrayList
        Dim objArrayList As New ArrayList

        ' Inserting at indexes 0, 1 and 2 in this order works only because each index equals the
        ' list's current count; the enum member names become the parameter names.
        objArrayList.Insert(modStartUp.Parameters.Token, Chart.modStartUp.Parameters.Token.ToString)
        objArrayList.Insert(modStartUp.Parameters.ChartType, Chart.modStartUp.Parameters.ChartType.ToString)
        objArrayList.Insert(modStartUp.Parameters.MaxID, Chart.modStartUp.Parameters.MaxID.ToString)

        ' The two blank names pad the list to five entries so it lines up slot for slot with the
        ' array from GetValuesArray.
        objArrayList.Add("")
        objArrayList.Add("")

        Return objArrayList
    End Function

    Public Function GetValuesArray(ByVal pstrTokenList As String, ByVal pstrChartType As String, ByVal pstrMaxID As String) As String()
        ' Upper bound 4 gives five slots; slots 3 and 4 stay blank to match the padding in
        ' GetNamesArray.
        Dim strValue(4) As String

        strValue(modStartUp.Parameters.Token) = pstrTokenList
        strValue(modStartUp.Parameters.ChartType) = pstrChartType
        strValue(modStartUp.Parameters.MaxID) = pstrMaxID
        strValue(3) = ""
        strValue(4) = ""

        Return strValue
    End Function

    Public Function GetHistColNames() As String()
        ' Upper bound NoOFColumns - 1 gives exactly one slot per column, nine here.
        Dim strColNames(Chart.modStartUp.HistTblColums.NoOFColumns - 1) As String

        strColNames(Chart.modStartUp.HistTblColums.Id) = Chart.modStartUp.HistTblColName.id
        strColNames(Chart.modStartUp.HistTblColums.HistToken) = Chart.modStartUp.HistTblColName.Histtoken
        strColNames(Chart.modStartUp.HistTblColums.HistDate) = Chart.modStartUp.HistTblColName.HistDate
        strColNames(Chart.modStartUp.HistTblColums.HistOpen) = Chart.modStartUp.HistTblColName.HistOpen
        strColNames(Chart.modStartUp.HistTblColums.HistHigh) = Chart.modStartUp.HistTblColName.HistHigh
        strColNames(Chart.modStartUp.HistTblColums.HistLow) = Chart.modStartUp.HistTblColName.HistLow
        strColNames(Chart.modStartUp.HistTblColums.HistClose) = Chart.modStartUp.HistTblColName.HistClose
        strColNames(Chart.modStartUp.HistTblColums.HistVolume) = Chart.modStartUp.HistTblColName.HistVolume
        strColNames(Chart.modStartUp.HistTblColums.HistLtp) = Chart.modStartUp.HistTblColName.HistLtp

        Return strColNames
    End Function

    Public Function GetIntraColNames() As String()
        ' Sized from IntraTblColumns.NoOFColumns, so adding an enum member before it grows the
        ' array automatically.
        Dim strColNames(Chart.modStartUp.IntraTblColumns.NoOFColumns - 1) As String

        strColNames(Chart.modStartUp.IntraTblColumns.id) = Chart.modStartUp.IntraTblColName.id
        strColNames(Chart.modStartUp.IntraTblColumns.Intratoken) = Chart.modStartUp.IntraTblColName.Intratoken
        strColNames(Chart.modStartUp.IntraTblColumns.IntraDate) = Chart.modStartUp.IntraTblColName.IntraDate
        strColNames(Chart.modStartUp.IntraTblColumns.IntraOpen) = Chart.modStartUp.IntraTblColName.IntraOpen
        strColNames(Chart.modStartUp.IntraTblColumns.IntraHigh) = Chart.modStartUp.IntraTblColName.IntraHigh
        strColNames(Chart.modStartUp.IntraTblColumns.IntraLow) = Chart.modStartUp.IntraTblColName.IntraLow
        strColNames(Chart.modStartUp.IntraTblColumns.IntraClose) = Chart.modStartUp.IntraTblColName.IntraClose
        strColNames(Chart.modStartUp.IntraTblColumns.IntraVolume) = Chart.modStartUp.IntraTblColName.IntraVolume
        strColNames(Chart.modStartUp.IntraTblColumns.IntraLtp) = Chart.modStartUp.IntraTblColName.IntraLtp

        Return strColNames
    End Function

    ''' <summary>
    ''' STAThread puts the UI thread in a single-threaded apartment, which Windows Forms needs for
    ''' features such as the clipboard and common dialogs.
    ''' </summary>
    <System.STAThread()> _
    Public Sub Main(ByVal args() As String)
        Try

            ' When the data file is missing, startup goes on with mobjBusinessLogic unset.
            If File.Exists(Application.StartupPath & mstrDataFile) Then
                Using objStream As New FileStream(Application.StartupPath & mstrDataFile, FileMode.Open)
                Dim binaryFrmtr As BinaryFormatter = New BinaryFormatter
                ' The cast throws if the stored object is not a BusinessLogic; the Catch below
                ' then reports it and the form never opens.
                mobjBusinessLogic = CType(binaryFrmtr.Deserialize(objStream), BusinessLogic)
                objStream.Close()
                End Using
            End If

            ' Only the first argument is kept; any further arguments are ignored.
            If args.Length > 0 Then mstrKeyValue = args(0)

            'This directory is for creating data files
            If Not Directory.Exists(Application.StartupPath & CHARTDBFILE) Then
                ' Created before the form runs so that code writing data files under it finds the
                ' folder.
                Directory.CreateDirectory(Application.StartupPath & CHARTDBFILE)
            End If

            Dim objNewMDI As New frmChartsExe
            ' Application.Run blocks until the main form closes, so Main ends when the form does.
            Application.Run(objNewMDI)

        Catch ex As Exception
            ' Exceptions from loading, folder creation or form construction end startup with this
            ' message.
            MessageBox.Show("Unable to start chart " & vbNewLine & ex.Message, "Chart", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Module
