' Lets the user reorder a comma-separated list of server IPs in a list box and hands the new order
' back through SelectedIp. The constructor splits the input into the list box. The Up and Down
' buttons swap the selected entry with its neighbour and move the selection along with it, while
' SelectedIndexChanged hides whichever button would step past an end. Save joins the entries back
' with commas and sets DialogResult to OK, whereas Cancel leaves SelectedIp holding the first
' entry chosen on load.
Option Strict On
Option Explicit On

Imports System.Text

Public Class frmSortIPs
    Inherits GUI.cmpForm

    Dim mstrSelectedIPs As String
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The parameterless constructor is private and skips InitializeComponent, so callers must go
    ''' through the list-taking constructor.
    ''' </summary>
    Private Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal pstrListOfServerIps As String)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Dim pstrIps As String
        ' Trim only strips the ends of the whole string, so "a, b" splits into "a" and " b" with
        ' the inner space kept, and an empty input gives one empty entry.
        pstrIps = pstrListOfServerIps.Trim
        Dim astrIpList() As String
        astrIpList = pstrIps.Split(CType(",", Char))
        lbxIPs.Items.AddRange(astrIpList)

    End Sub

#End Region
    Public ReadOnly Property SelectedIp() As Object
        Get
            ' Holds the first entry after Load, and the full comma-joined order once Save has run.
            Return Me.mstrSelectedIPs
        End Get
    End Property
    Private Sub frmSortIPs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting SelectedIndex below raises SelectedIndexChanged, which then hides Up at index 0
        ' and, with a single entry, hides Down as well.
        If Me.lbxIPs.Items.Count >= 2 Then
            Me.btnUp.Visible = True
            Me.btnDown.Visible = True
        End If
        If Me.lbxIPs.Items.Count > 0 Then
            Me.lbxIPs.SelectedIndex = 0
            mstrSelectedIPs = CType(Me.lbxIPs.SelectedItem, String)
        End If
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        If Me.lbxIPs.Items.Count > 0 Then
            Dim intOldPosition, intNewPosition As Integer
            Dim strIP As String
            intOldPosition = Me.lbxIPs.SelectedIndex
            intNewPosition = intOldPosition - 1
            strIP = Convert.ToString(Me.lbxIPs.SelectedItem)
            ' Swap example: with the selection at 2, slot 2 takes slot 1's value, slot 1 takes the
            ' saved strIP, and the selection moves to 1, so repeated clicks keep moving the same
            ' IP.
            Me.lbxIPs.Items(Me.lbxIPs.SelectedIndex) = Me.lbxIPs.Items(Me.lbxIPs.SelectedIndex - 1)
            Me.lbxIPs.Items(Me.lbxIPs.SelectedIndex - 1) = strIP
            Me.lbxIPs.SelectedIndex = intNewPosition
        End If
    End Sub

    Private Sub lbxIPs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxIPs.SelectedIndexChanged
        Me.btnUp.Visible = True
        Me.btnDown.Visible = True
        ' Up and Down are first made visible and then hidden only at the last and first positions.
        If Me.lbxIPs.SelectedIndex = Me.lbxIPs.Items.Count - 1 Then
            Me.btnDown.Visible = False
        End If
        If Me.lbxIPs.SelectedIndex = 0 Then
            Me.btnUp.Visible = False
        End If
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        If Me.lbxIPs.SelectedIndex < Me.lbxIPs.Items.Count Then
            Dim intOldPosition, intNewPosition As Integer
            Dim strIP As String
            intOldPosition = Me.lbxIPs.SelectedIndex
            intNewPosition = intOldPosition + 1
            strIP = Convert.ToString(Me.lbxIPs.SelectedItem)
            ' Mirror of the Up swap, this time pulling the next entry up and pushing the selected
            ' IP down one slot.
            Me.lbxIPs.Items(Me.lbxIPs.SelectedIndex) = Me.lbxIPs.Items(Me.lbxIPs.SelectedIndex + 1)
            Me.lbxIPs.Items(Me.lbxIPs.SelectedIndex + 1) = strIP
            Me.lbxIPs.SelectedIndex = intNewPosition
        End If
    End Sub

    Private Sub btnsaveIp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim objIPs As New StringBuilder
        Dim i As Integer
        ' Example: the entries "b" and "a" become "b,a", with a comma placed only between entries.
        For i = 0 To Me.lbxIPs.Items.Count - 1
            If i > 0 Then
                objIPs.Append(",")
            End If
            objIPs.Append(Convert.ToString(Me.lbxIPs.Items(i)))
        Next
        mstrSelectedIPs = objIPs.ToString()
        ' For a form opened with ShowDialog, setting DialogResult closes it, so no explicit Close
        ' is needed here.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


End Class
