' Lets the user pick an exchange and one of its indices, then fetches that index's quarterly
' listing from the server and shows it in the inherited list control. Choosing an exchange refills
' the index combo with IndexListItem wrappers whose Source matches the exchange id. The query
' reads the selected wrapper's Indices back to build the request. On load the exchange combo is
' filled and preset, the first index is selected, and a query runs before the search panel is
' docked.
Option Strict Off
Option Explicit On
Imports Constants
Public Class frmListIndicesByQuarter : Inherits GUI.cmpForm

    ''' <summary>
    ''' Parallel arrays in which each parameter name pairs with the value at the same index; the
    ''' query fills slots 0 and 1 and reuses the arrays on every click.
    ''' </summary>
    Dim mstrListIndicesByQuarterParameters(3) As String
    Dim mstrListIndicesByQuarterValues(3) As String

    ''' <summary>
    ''' Wraps an Indices object as a list item, so the combo shows its Label while the query can
    ''' recover the full object from the selection.
    ''' </summary>
    Public Class IndexListItem
        Inherits ListViewItem

        Private mobjIndice As Indices

        Public Sub New(ByVal pobjIndice As Indices)
            mobjIndice = pobjIndice
            ' A null Indices leaves Text empty instead of failing.
            If mobjIndice IsNot Nothing Then
                Me.Text = mobjIndice.Label
            End If
        End Sub

        Public Property Indice() As Indices
            Get
                Return mobjIndice
            End Get
            Set(ByVal Value As Indices)
                Me.mobjIndice = Value
            End Set
        End Property
    End Class

    Private Sub btnQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim strData As String
        Try
            ' Both combos need a selection, because the cast of the selected index item below
            ' needs an item to read.
            If cmbExchange.SelectedIndex < 0 Then
                MessageBox.Show("Please select an Exchange.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If cmbIndexName.SelectedIndex < 0 Then
                MessageBox.Show("Please select an Index.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Cursor = Cursors.WaitCursor

            ctlInheritedList.Items.Clear()

            mstrListIndicesByQuarterParameters(0) = MarketConstants.PARAMINDICESBYQUARTEREXCHANGE
            mstrListIndicesByQuarterValues(0) = gobjUtilityEMS.GetExchangeId(cmbExchange)
            mstrListIndicesByQuarterParameters(1) = MarketConstants.PARAMINDICESBYQUARTERNAME
            mstrListIndicesByQuarterValues(1) = CType(cmbIndexName.SelectedItem, IndexListItem).Indice.Name

            strData = GetDataFromServer(MarketConstants.URL_LIST_INDICES_BY_QUARTER, mstrListIndicesByQuarterParameters, mstrListIndicesByQuarterValues, False, Nothing, False, "")

            objRecordHelper = New RecordSplitter.RecordHelper(strData)

            ' Record 0 holds a status code in field 0 and its message in field 1; a status above
            ' zero is an error, and the list stays empty because it was cleared above. A
            ' non-numeric status throws and is caught below.
            If Convert.ToInt16(objRecordHelper.getField(0, 0)) > 0 Then
                Cursor = Cursors.Default
                MessageBox.Show(objRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ctlInheritedList.SetMessage(objRecordHelper)
            End If

        Catch exp As Exception
            Cursor = Cursors.Default
            MessageBox.Show("Error : " & exp.Message & " occured trying to get list of IP Addresses", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub cmbExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExchange.SelectedIndexChanged
        Dim penum As IDictionaryEnumerator
        Dim pobjIndice As Indices
        Dim strSource As String = ""

        cmbIndexName.Items.Clear()
        ' The exchange id is compared with each Indices.Source, so only indices of the chosen
        ' exchange are offered.
        strSource = gobjUtilityEMS.GetExchangeId(cmbExchange.Text)
        If gobjIndicesByName IsNot Nothing Then
            penum = gobjIndicesByName.GetEnumerator()
            If penum IsNot Nothing Then
                While penum.MoveNext
                    pobjIndice = CType(CType(penum.Current, DictionaryEntry).Value, Indices)
                    If pobjIndice IsNot Nothing Then
                        If strSource = pobjIndice.Source Then
                            cmbIndexName.Items.Add(New IndexListItem(pobjIndice))
                        End If
                    End If
                End While
            End If
        End If
    End Sub

    Private Sub frmListIndicesByQuarter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_INDEXMOVEMENT

        gobjUtilityEMS.FillExchangeCombo(cmbExchange, False)
        gobjUtilityEMS.SetExchangeId(cmbExchange, General.EX_NORVEVO_VALUE)
        cmbIndexName.DisplayMember = "Text"
        ' Selecting index 0 needs the index combo to have at least one item already, and the
        ' exchange change handler is what fills it.
        cmbIndexName.SelectedIndex = 0
        ' The first query runs with the defaults chosen just above.
        btnQuery_Click(Me, New System.EventArgs)
        ShowDockableMsgPnl(Me, Me.pnlSearch, "Indices By Quarter", 3, ctlInheritedList, dockmanger)

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
