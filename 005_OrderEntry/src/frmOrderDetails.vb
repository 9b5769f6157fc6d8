''' <summary>
''' Shows an order's fields before it is confirmed (user setting ShowOrderDetails). The order
''' controls pass the field names and values side by side; a field with an empty name does not
''' apply and is left out, and the fields a modification changed are shown in bold red.
''' </summary>
Public Class frmOrderDetails
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Sub New(ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pintChangedIndices() As Integer)
        Me.New()
        Dim lobjItem As ListViewItem
        For lintIndex As Integer = 0 To pstrNames.Length - 1
            If Not pstrNames(lintIndex) Is Nothing AndAlso pstrNames(lintIndex).Trim.Length > 0 Then
                lobjItem = lvwOrderDetails.Items.Add(pstrNames(lintIndex))
                If lintIndex < pstrValues.Length AndAlso Not pstrValues(lintIndex) Is Nothing Then
                    lobjItem.SubItems.Add(pstrValues(lintIndex))
                Else
                    lobjItem.SubItems.Add("")
                End If
                If Not pintChangedIndices Is Nothing AndAlso Array.IndexOf(pintChangedIndices, lintIndex) >= 0 Then
                    lobjItem.UseItemStyleForSubItems = True
                    lobjItem.ForeColor = System.Drawing.Color.Red
                    lobjItem.Font = New System.Drawing.Font(lvwOrderDetails.Font, System.Drawing.FontStyle.Bold)
                End If
            End If
        Next
    End Sub

#End Region

#Region " Public Procedures "

    ''' <summary>
    ''' Fits the window to its rows and the widest name and value.
    ''' </summary>
    Public Sub SetSize()
        Dim lintRowHeight As Integer = lvwOrderDetails.Font.Height + 6
        colName.Width = -2
        colValue.Width = -2
        If lvwOrderDetails.Items.Count > 0 Then lintRowHeight = lvwOrderDetails.GetItemRect(0).Height
        Me.ClientSize = New System.Drawing.Size(Math.Max(colName.Width + colValue.Width + 8, 200), _
                                                (lvwOrderDetails.Items.Count + 1) * lintRowHeight + 12)
    End Sub

#End Region

#Region " Control Events "

    Private Sub frmOrderDetails_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

#End Region

End Class
