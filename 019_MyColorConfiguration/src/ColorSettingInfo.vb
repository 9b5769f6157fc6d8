' A user control for editing one ColorInfo rule. Assigning ColorInfo fills the compare-condition
' and priority lists, the check boxes, the text boxes and the colour and font labels. Clicking a
' colour or font label opens a dialog, and the choice is kept in a field or on the label.
' SaveSettings copies everything back into the same ColorInfo object and hands it to a
' ColorController. CollectionCount must be set before ColorInfo, because filling the priority list
' reads it.
Imports Constants.General

Public Class ColorSettingInfo
    Inherits GUI.cmpUserControl
    Private mobjBackColor As Color
    Private mobjForeColor As Color
    Private mobjColorInfo As ColorInfo
    ''' <summary>
    ''' Shared, so setting UserId on any instance changes it for every instance; SaveSettings passes
    ''' it to ColorController.
    ''' </summary>
    Private Shared mlngUserId As Long
    ''' <summary>
    ''' Sets how many numbered entries the priority list gets, so it must be set before ColorInfo is
    ''' assigned.
    ''' </summary>
    Private mintCollectionCount As Integer
    ''' <summary>
    ''' Shared by all instances; SaveSettings uses it only to choose the third argument to
    ''' ColorController.
    ''' </summary>
    Public Shared IS_LDB As Boolean

    Public Enum CurrentParameter
        FrontColor = 1
        BackColor = 2
    End Enum

#Region " Windows Form Designer generated code "

    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region
#Region "Public Property"
    Public Property ColorInfo() As ColorInfo
        Get
            Return Me.mobjColorInfo
        End Get
        Set(ByVal Value As ColorInfo)
            Me.mobjColorInfo = Value
            ' The setter fills the controls at once; assigning Nothing leaves them as they were.
            SetValuesToControl()
        End Set
    End Property

    Public Property UserId() As Long
        Get
            Return ColorSettingInfo.mlngUserId
        End Get
        Set(ByVal Value As Long)
            ColorSettingInfo.mlngUserId = Value
        End Set
    End Property

    Public Property CollectionCount() As Integer
        Get
            Return Me.mintCollectionCount
        End Get
        Set(ByVal Value As Integer)
            Me.mintCollectionCount = Value
        End Set
    End Property
#End Region

#Region "Set Values"
    'Set the Compare Condition
    Private Sub SetCompareCondition(Optional ByVal pstrCompareCondition As String = "")
        ' The list is cleared first, so assigning ColorInfo again does not duplicate items. A
        ' condition that matches none of the five leaves nothing selected, and the empty Text is
        ' later saved as the condition.
        Me.cboCompareCondition.Items.Clear()
        Me.cboCompareCondition.Items.Add(Equal)
        Me.cboCompareCondition.Items.Add(GreatorThen)
        Me.cboCompareCondition.Items.Add(GreatorThenEqualTo)
        Me.cboCompareCondition.Items.Add(SmallerThen)
        Me.cboCompareCondition.Items.Add(SmallerThenEqualTo)

        If pstrCompareCondition = Equal Then
            Me.cboCompareCondition.SelectedIndex = Me.cboCompareCondition.Items.IndexOf(Equal)
        ElseIf pstrCompareCondition = GreatorThen Then
            Me.cboCompareCondition.SelectedIndex = Me.cboCompareCondition.Items.IndexOf(GreatorThen)
        ElseIf pstrCompareCondition = GreatorThenEqualTo Then
            Me.cboCompareCondition.SelectedIndex = Me.cboCompareCondition.Items.IndexOf(GreatorThenEqualTo)
        ElseIf pstrCompareCondition = SmallerThen Then
            Me.cboCompareCondition.SelectedIndex = Me.cboCompareCondition.Items.IndexOf(SmallerThen)
        ElseIf pstrCompareCondition = SmallerThenEqualTo Then
            Me.cboCompareCondition.SelectedIndex = Me.cboCompareCondition.Items.IndexOf(SmallerThenEqualTo)
        End If

    End Sub
    'Set the priority
    Private Sub SetPriority(ByVal pintPriority As Integer)
        Me.cboPriority.Items.Clear()
        ' With CollectionCount 3 the items are 1, 2 and 3, and Priority 2 selects index 1. A
        ' priority above the count gives an index past the list, which throws.
        For intCntr As Integer = 0 To Me.mintCollectionCount - 1 Step 1
            Me.cboPriority.Items.Add(intCntr + 1)
        Next

        Me.cboPriority.SelectedIndex = pintPriority - 1
    End Sub
#End Region

#Region "Control Events"
#Region "Font"
    Private Sub lblFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFont.Click
        Me.fdlngFontDialog.ShowColor = False
        Me.fdlngFontDialog.ShowApply = False
        Me.fdlngFontDialog.ShowEffects = True
        Me.fdlngFontDialog.ShowHelp = False
        ' Sizes above 12 cannot be chosen in the dialog.
        Me.fdlngFontDialog.MaxSize = 12
        Me.fdlngFontDialog.AllowVerticalFonts = False
        ' The dialog opens on the label's current family, size and style, given in points.
        Me.fdlngFontDialog.Font = New System.Drawing.Font(Me.lblFont.Font.FontFamily, _
        Me.lblFont.Font.Size, _
        Me.lblFont.Font.Style, _
        System.Drawing.GraphicsUnit.Point)
        If Me.fdlngFontDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The size goes to SetFont as text, where CSng parses it back, so a font chosen at 10
            ' comes back as 10.
            SetFont(Me.fdlngFontDialog.Font.Name, CStr(Me.fdlngFontDialog.Font.Size), Me.fdlngFontDialog.Font.Bold, Me.fdlngFontDialog.Font.Italic)
        End If
    End Sub
    Private Sub SetFont(ByVal pstrFont As String, ByVal pstrValue As String, ByVal pblnBold As Boolean, ByVal pblnItalic As Boolean)
        ' Each flag is added at most once, so adding acts like Or; Bold (1) plus Italic (2) gives
        ' 3, which is both.
        Dim lobjFontStyle As FontStyle = 0

        If pblnItalic = True Then
            lobjFontStyle += FontStyle.Italic
        End If

        If pblnBold = True Then
            lobjFontStyle += FontStyle.Bold
        End If

        Try
            ' The dialog's number is reused here as a pixel size. If the font cannot be built, the
            ' error is shown and the label keeps its old font.
            Me.lblFont.Font = New System.Drawing.Font(pstrFont, CSng(pstrValue), lobjFontStyle, GraphicsUnit.Pixel)
        Catch er As Exception
            MessageBox.Show(er.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "BackColor"
    Private Sub lblBackColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblBackColor.Click
        ' The cast holds because this handler is attached only to lblBackColor.
        Dim lobjLabel As Label = DirectCast(sender, Label)

        ' The label's own BackColor acts as the swatch, so the dialog opens on the current colour.
        Me.cdlgBackColorDialog.Color = lobjLabel.BackColor
        If Me.cdlgBackColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lobjLabel.BackColor = Me.cdlgBackColorDialog.Color
            Me.mobjBackColor = Me.cdlgBackColorDialog.Color
        End If
    End Sub

#End Region

#Region "ForeColor"
    Private Sub lblForeColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblForeColor.Click
        Dim lobjLabel As Label = DirectCast(sender, Label)

        ' The foreground colour is also shown as the label's background, as a swatch rather than
        ' as text colour.
        Me.cdlgForeColorDialog.Color = lobjLabel.BackColor
        If Me.cdlgForeColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lobjLabel.BackColor = Me.cdlgForeColorDialog.Color
            ' The field, not the label, is what GetValuesFromControl saves.
            Me.mobjForeColor = Me.cdlgForeColorDialog.Color
        End If
    End Sub

#End Region

#End Region

#Region "Other Methods"
    ' Set Values to control
    Private Sub SetValuesToControl()
        If Not Me.mobjColorInfo Is Nothing Then
            SetCompareCondition(Me.mobjColorInfo.ComparisonCondition)

            SetPriority(Me.mobjColorInfo.Priority)
            Me.chkIsListView.Checked = Me.mobjColorInfo.IsListView
            Me.chkColumnId.Checked = Me.mobjColorInfo.ColumnId

            Me.txtDescription.Text = Me.mobjColorInfo.Description
            Me.txtColumnIdentifier.Text = Me.mobjColorInfo.ColumnIdentifier
            Me.txtComparisonValue.Text = Me.mobjColorInfo.CompareValue
            ' Colours are copied into the fields because GetValuesFromControl reads the fields,
            ' not the labels.
            Me.mobjForeColor = Me.mobjColorInfo.ForeColor
            Me.lblForeColor.BackColor = Me.mobjForeColor
            Me.mobjBackColor = Me.mobjColorInfo.BackColor
            Me.lblBackColor.BackColor = Me.mobjBackColor
            Me.lblFont.Font = Me.mobjColorInfo.Font
        End If
    End Sub
    ' Get Value from control
    Private Sub GetValuesFromControl()

        ' There is no Nothing check, so ColorInfo must be assigned before SaveSettings. The values
        ' are written into the caller's own object, so the caller sees them without a copy.
        Me.mobjColorInfo.Description = Me.txtDescription.Text
        Me.mobjColorInfo.IsListView = Me.chkIsListView.Checked
        Me.mobjColorInfo.ColumnId = Me.chkColumnId.Checked
        Me.mobjColorInfo.ColumnIdentifier = Me.txtColumnIdentifier.Text
        Me.mobjColorInfo.ComparisonCondition = Me.cboCompareCondition.Text
        Me.mobjColorInfo.CompareValue = Me.txtComparisonValue.Text
        ' An empty priority list leaves Text empty, and CInt then throws.
        Me.mobjColorInfo.Priority = CInt(Me.cboPriority.Text)
        Me.mobjColorInfo.ForeColor = Me.mobjForeColor
        Me.mobjColorInfo.BackColor = Me.mobjBackColor
        Me.mobjColorInfo.Font = Me.lblFont.Font

    End Sub
    ' Save Settings
    Public Sub SaveSettings()
        Dim lobjColorController As ColorController
        ' The two branches differ only in the last flag taken from IS_LDB.
        If Not IS_LDB Then
            lobjColorController = New ColorController(ColorSettingInfo.mlngUserId, "", False)
        Else
            lobjColorController = New ColorController(ColorSettingInfo.mlngUserId, "", True)
        End If
        ' The controls are read into ColorInfo before EditInfo, so the object stored matches what
        ' is on screen.
        GetValuesFromControl()
        ' A failed save is written to debug output and shown to the user. The caller gets no
        ' result.
        If Not lobjColorController.EditInfo(Me.mobjColorInfo) Then
            System.Diagnostics.Debug.WriteLine(Me.txtDescription.Text & " : - Sorry there has been some error while saving the settings !! ")
            MessageBox.Show(Me.txtDescription.Text & " : - Sorry there has been some error while saving the settings !! ", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
#End Region

End Class
