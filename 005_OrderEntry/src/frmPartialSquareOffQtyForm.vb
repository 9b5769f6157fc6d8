' Asks for a quantity bounded by the absolute value of the number passed in, and reports the
' result through QtySelected when the form closes. OK closes only for a value from 1 up to that
' maximum, and Cancel stores -1 before closing. The Closing handler converts the box's text into
' the final number, so each close raises the event.
Imports Utilities.UtilityKeyEvents

Public Class frmPartialSquareOffQtyForm
    Inherits GUI.cmpForm
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Raised on every close with the entered quantity, 0 if the box was left empty, or -1 after
    ''' Cancel or when the entered quantity is above the maximum.
    ''' </summary>
    Public Event QtySelected(ByVal pintSelectedQty As Integer)

    Dim mintMaxQty As Integer
#End Region

#Region " Events Implementations "

    Private Sub frmPartialSquareOffQtyForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Attaches the shared key-press handler from Utilities.UtilityKeyEvents to the quantity
        ' box.
        AddHandler txtQty.KeyPress, AddressOf TextBox_Numeric_KeyPress
    End Sub
#Region " Control Events "

    Public Sub New(ByVal pintCFQty As Integer)
        InitializeComponent()
        ' A passed quantity of -150 or 150 both give a maximum of 150. That value is also appended
        ' to the label text.
        mintMaxQty = Math.Abs(pintCFQty)
        lblDecleration.Text &= CStr(mintMaxQty)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtQty.Text.Trim.Length = 0 Then
            MessageBox.Show("Please Select a Quantity Greater then 0", modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf CDbl(txtQty.Text) > mintMaxQty Then
            MessageBox.Show("Please Select a Quantity Smaller then " & CStr(mintMaxQty), modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf CDbl(txtQty.Text) = 0 Then
            MessageBox.Show("Please Select a Quantity Greater then 0", modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' -1 is not above the maximum and is not empty, so Closing passes it through unchanged.
        txtQty.Text = CStr(-1)
        Me.Close()
    End Sub

    Private Sub frmPartialSquareOffQtyForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' This also runs for closes not made through OK, such as the window's close box, so an
        ' empty box is mapped here as well.
        If txtQty.Text.Trim.Length = 0 Then
            txtQty.Text = CStr(0)
        ElseIf CDbl(txtQty.Text) > mintMaxQty Then
            txtQty.Text = CStr(-1)
        End If
        RaiseEvent QtySelected(CInt(txtQty.Text))
    End Sub
#End Region
#End Region
End Class
