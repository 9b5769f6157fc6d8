
' The export dialog (017) as the toolbar's Export button opens it: a list's rows go into Excel or
' Word, reached through CreateObject, whose stand-ins (stubs/OfficeAutomation) keep what is written.
Public Class ExportDataTests

    ' An order book of two rows; the Id column is hidden, so no export shows it.
    Private Shared Function OrderBook() As InheritedList.InheritedList
        Dim lobjList As New InheritedList.InheritedList With {.Title = "Order Book"}
        lobjList.SetMessage("0||2|3~Symbol|Qty|Id~SLA0|SRN0|HLN0~80|60|40~1|2|3~ACME|100|7~BETA|25.5|8")
        Return lobjList
    End Function

    ' Opens the dialog, picks the target and presses Export; the dialog closes itself once done.
    Private Shared Sub Export(pobjList As InheritedList.InheritedList, pstrTarget As String)
        Dim lobjExport As New ExportData.clsExport
        lobjExport.UserName = "CL01"
        lobjExport.FormName = "Order Book"
        lobjExport.CtlListView1 = pobjList
        ' The dialog's lists are shared: the toolbar sets both, and so does this.
        lobjExport.CtlListView2 = Nothing
        AnswerExport(pstrTarget, AddressOf lobjExport.ShowForm)
    End Sub

    ' Runs pobjOpen, which shows the export dialog, and in it picks the target and presses Export once.
    Friend Shared Sub AnswerExport(pstrTarget As String, pobjOpen As System.Action)
        Dim ldteStart As Date = Now
        Dim lblnPressed As Boolean
        Using lobjTimer As New Timer With {.Interval = 100}
            AddHandler lobjTimer.Tick,
                Sub()
                    Dim lobjDialog As Form = Application.OpenForms.OfType(Of ExportData.frmExport)().FirstOrDefault()
                    If Not lblnPressed AndAlso lobjDialog IsNot Nothing AndAlso lobjDialog.Visible Then
                        lblnPressed = True
                        CType(lobjDialog.Controls.Find(pstrTarget, True).Single(), RadioButton).Checked = True
                        CType(lobjDialog.Controls.Find("btnExport", True).Single(), Button).PerformClick()
                    ElseIf (Now - ldteStart).TotalSeconds > 30 Then
                        ' A failure message would wait for a click: close everything instead.
                        For Each lobjForm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                            lobjForm.Close()
                        Next
                    End If
                End Sub
            lobjTimer.Start()
            pobjOpen()
        End Using
    End Sub

    <Fact>
    Public Sub ExportsTheVisibleColumnsOfAListIntoExcel()
        Dim lintBefore As Integer = Excel.Application.Instances.Length
        Export(OrderBook(), "rbExcel")

        Assert.Equal(lintBefore + 1, Excel.Application.Instances.Length)
        Dim lobjExcel As Excel.Application = Excel.Application.Instances.Last()
        Dim lobjSheet As Excel.Worksheet = lobjExcel.Workbooks(1).Worksheets(1)
        Try
            Assert.True(lobjExcel.Visible)
            Assert.Equal("Order Book", lobjExcel.Windows(1).Caption)
            Assert.Equal("Order Book", lobjSheet.Cells(1, 1).Value)
            Assert.Equal("User: CL01", lobjSheet.Cells(1, 2).Value)
            Assert.Equal({"Symbol", "Qty"}, {lobjSheet.Cells(2, 1).Value, lobjSheet.Cells(2, 2).Value})
            Assert.Equal({"ACME", "100"}, {lobjSheet.Cells(3, 1).Value, lobjSheet.Cells(3, 2).Value})
            Assert.Equal({"BETA", "25.5"}, {lobjSheet.Cells(4, 1).Value, lobjSheet.Cells(4, 2).Value})
            Assert.Equal("#.0000", lobjSheet.Cells(4, 2).NumberFormat)
            Assert.Null(lobjSheet.Cells(3, 3).Value)
        Finally
            lobjExcel.Visible = False
        End Try
    End Sub

    <Fact>
    Public Sub ExportsTheVisibleColumnsOfAListIntoAWordTable()
        Dim lintBefore As Integer = Word.Application.Instances.Length
        Export(OrderBook(), "rbWord")

        Assert.Equal(lintBefore + 1, Word.Application.Instances.Length)
        Dim lobjWord As Word.Application = Word.Application.Instances.Last()
        Dim lobjDocument As Word.Document = lobjWord.Documents(1)
        Assert.True(lobjWord.Visible)
        Assert.StartsWith("ORDER BOOK  User: CL01  Export Time: ", lobjDocument.ToString())
        Assert.Equal(1, lobjDocument.Tables.Count)
        Assert.Equal("Symbol" & vbTab & "Qty" & vbCr & "ACME" & vbTab & "100" & vbCr & "BETA" & vbTab & "25.5" & vbCr,
                     lobjDocument.Tables(1).ToString())
    End Sub

End Class
