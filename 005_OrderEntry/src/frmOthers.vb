' Two forms. The first fetches spot prices from the server when it loads and again on each Refresh
' click, then shows them in a list control or shows an error box. The second links its list
' control to a new frmRightsLimits instance. When it closes, it raises two events in order, so the
' list control is told first and the rights-limits form second.
Imports InheritedList

Imports CNException


Public Class frmListSpotPrice

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmListSpotPrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListSpotPrice()
    End Sub


    Private Sub ListSpotPrice()
        Try
            Dim strarrParamName(4) As String
            Dim strarrParamVal(4) As String

            strarrParamName(0) = Constants.SearchConstants.PARAMEXCHANGE : strarrParamVal(0) = Constants.General.EX_NORVEVO_VALUE
            strarrParamName(1) = Constants.SearchConstants.PARAMMARKET
            strarrParamVal(1) = Constants.General.MKT_CURRENCY_VALUE
            ' Asks the server for spot prices, passing the exchange and market values as
            ' name/value pairs.
            Dim strResponse As String = modMDI.GetDataFromServer("ListSpotPrice", strarrParamName, strarrParamVal, False, Nothing, False, "")
            Dim strarrComponents() As String = strResponse.Split("|"c)
            ' A response whose first pipe-separated field is "1" is an error: "1|No data" clears
            ' the list and shows "No data". Any other response goes to the list unsplit.
            If strarrComponents(0) = "1" Then
                ctlInheritedList.Clear()
                Cursor = Cursors.Default
                MessageBox.Show(strarrComponents(1).ToString(), modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ctlInheritedList.SetMessage(strResponse)
            End If

        Catch ex As Exception
            ' Any exception, such as a response with no text after "1", clears the list and shows
            ' its message.
            Debug.WriteLine("Error in ListSpotPrice : " & ex.Message)
            ctlInheritedList.Clear()
            Cursor = Cursors.Default
            MessageBox.Show(ex.Message, modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ListSpotPrice()
    End Sub

End Class

Public Class frmListRightLimits

    Public Event FormClosing1()
    Public Event FormClosing2()
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        InitializeCustomComponent()


    End Sub

    ''' <summary>
    ''' Both controls share the same rights-limits data, and the closing events are wired to their
    ''' handlers here.
    ''' </summary>
    Private Sub InitializeCustomComponent()
        Dim lfrmRightsLimits As New frmRightsLimits
        lfrmRightsLimits.ListRightsLimits = ctlListRightLimits
        ctlListRightLimits.GetParentForm = Me
        ctlListRightLimits.IsMdiChild = gblnMDIChild
        ctlListRightLimits.CalledForm = lfrmRightsLimits
        ctlListRightLimits.RightsLimits = lfrmRightsLimits.RightsLimits
        ctlListRightLimits.ProfileVisible = gblnProfiles
        AddHandler FormClosing1, AddressOf ctlListRightLimits.MainFormIsActuallyClosed
        AddHandler FormClosing2, AddressOf lfrmRightsLimits.ParentFormClosing
    End Sub


    ''' <summary>
    ''' FormClosing1 is raised before FormClosing2, so the list control's handler runs before the
    ''' rights-limits form's handler.
    ''' </summary>
    Private Sub frmListRightLimits_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        RaiseEvent FormClosing1()
        RaiseEvent FormClosing2()
    End Sub

End Class
