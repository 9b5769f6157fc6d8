' Fetches span margin data for the market picked in the combo box and shows it in the inherited
' list control, both on load and on each Refresh click. The server reply is pipe-delimited: a
' leading "1" means an error whose text is in the second field, and any other reply is parsed
' whole by RecordHelper.
Imports Constants
Namespace GUI
Public Class frmSpanMarginReport
    Inherits GUI.cmpForm

    Enum UserStock
        BackOfficeId
        LoginId
        SIZE
    End Enum

    Private mstrNameParameters(2) As String
    Private mstrValueParameters(2) As String

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Private Sub frmSpanMarginReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        cmbMarket.SelectedIndex = 0
        GetData()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        GetData()
    End Sub

    Private Function GetData()
        Dim strResult As String
        mstrNameParameters(0) = "market"
        ' The market value is one-based, so the first combo entry sends "1".
        mstrValueParameters(0) = CType(cmbMarket.SelectedIndex + 1, String)
        strResult = GetDataFromServer(UserConstants.SERVLET_SPANMARGIN, mstrNameParameters, mstrValueParameters, False, Nothing, False, "")
        Dim astrResult() As String
        astrResult = strResult.Split("|"c)
        If astrResult(0) = "1" Then
            MessageBox.Show(astrResult(1))
            Cursor = Cursors.Default
        Else
            Dim objHelper As RecordSplitter.RecordHelper
            ' The unsplit reply is passed in, so RecordHelper does its own parsing.
            objHelper = New RecordSplitter.RecordHelper(strResult)
            ctlInheritedList.SetMessage(objHelper)
        End If
    End Function
End Class
End Namespace
