' Code behind the colour, font, attribute, order-default and colour-profile parts of the user
' settings form. Each editable colour label carries a Tag and an AccessibleName: a non-empty Tag
' marks it as editable, and the AccessibleName is its field name in the record held in
' mobjRecordHelper. ReadFromFile loads that record from gstruserMWColorFile, or from
' DEFAULT_COLORS, and FillLabelsColorsFromRH paints the labels from it. On save, SaveNamesValues
' collects names and values and SaveToFile writes them back as one line. FillAccessibleNames and
' LinkLabelClickHandler must run before any load, because lookups and click handlers depend on the
' names and tags they set.
Imports System.Drawing
Imports GUI.Constants
Imports System.Windows.Forms
Imports System.Configuration
Imports System.IO
Imports SocketConnection
Imports MyColorConfiguration
Imports UserConfiguration
Imports MultiLegMW

Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

#Region "Functions and Methods"

    ''' <summary>
    ''' Applies one font to either the interactive-message sample or every grid sample label, so the
    ''' samples always share the chosen face, size and style. The size string is parsed to Single
    ''' and used in pixels, so "12" becomes a 12-pixel font.
    ''' </summary>
    Private Sub SetFont(ByVal pstrFont As String, ByVal pstrValue As String, ByVal pblnBold As Boolean, ByVal pblnItalic As Boolean, ByVal pblnInteractiveMessage As Boolean)
        ' An enum set to Nothing is 0, which is FontStyle.Regular, so with neither flag set the
        ' font is plain.
        Dim styleFont As FontStyle = Nothing

        If pblnItalic Then
            ' Italic and Bold are distinct bits and each is added at most once, so adding them
            ' gives the same result as Or.
            styleFont += FontStyle.Italic
        End If

        If pblnBold Then
            styleFont += FontStyle.Bold
        End If

        Try
            If pblnInteractiveMessage = True Then
                lblSETInteractiveFont.Font = New Font(pstrFont, CType(pstrValue, Single), styleFont, GraphicsUnit.Pixel)
            Else
                lblFont.Font = New Font(pstrFont, CType(pstrValue, Single), styleFont, GraphicsUnit.Pixel)

                lblGridFill.Font = New Font(pstrFont, CType(pstrValue, Single), styleFont, GraphicsUnit.Pixel)
                lblUpFill.Font = New Font(pstrFont, CType(pstrValue, Single), styleFont, GraphicsUnit.Pixel)
                lblUpOnlyFont.Font = New Font(pstrFont, CType(pstrValue, Single), styleFont, GraphicsUnit.Pixel)
                lblDownFill.Font = New Font(pstrFont, CType(pstrValue, Single), styleFont, GraphicsUnit.Pixel)
                lblDownOnlyFont.Font = New Font(pstrFont, CType(pstrValue, Single), styleFont, GraphicsUnit.Pixel)
                lblNoChangeFill.Font = New Font(pstrFont, CType(pstrValue, Single), styleFont, GraphicsUnit.Pixel)
                lblNoChangeOnlyFont.Font = New Font(pstrFont, CType(pstrValue, Single), styleFont, GraphicsUnit.Pixel)
            End If
        Catch loException As Exception
            ' A bad size string or font name lands here. Labels already assigned before the
            ' failure keep their new font.
            MessageBox.Show(loException.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub chkDefaultColorForTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDefaultColorForTime.CheckedChanged
        ' When the default time colours are in use, the custom colour labels are disabled so they
        ' cannot be clicked.
        lblTimeForeColor.Enabled = Not chkDefaultColorForTime.Checked
        lblTimeBackColor.Enabled = Not chkDefaultColorForTime.Checked
    End Sub

    ''' <summary>
    ''' Seeds the dialog with the label's current BackColor, so Cancel leaves it unchanged. The
    ''' label's BackColor is the value later saved.
    ''' </summary>
    Private Sub Color_Label_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim objLabel As Label

        objLabel = CType(sender, Label)
        cdlgColorDialog.Color = objLabel.BackColor

        If DialogResult.OK = cdlgColorDialog.ShowDialog() Then
            objLabel.BackColor = cdlgColorDialog.Color
        End If

    End Sub


#Region " Attributes Tab "

    ''' <summary>
    ''' Only shows or hides the prefix box; text typed earlier is kept while it is hidden.
    ''' </summary>
    Private Sub chkAccountPrefix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAccountPrefix.CheckedChanged
        If chkAccountPrefix.Checked = True Then
            txtAccountPrefix.Enabled = True
            txtAccountPrefix.Visible = True
        Else
            txtAccountPrefix.Enabled = False
            txtAccountPrefix.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Wired to CheckStateChanged. Unchecking clears the text, so a hidden box holds no leftover
    ''' prefix.
    ''' </summary>
    Private Sub chkOrdAccountPrefix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOrdAccPrefix.CheckStateChanged
        If chkOrdAccPrefix.Checked = True Then
            txtOrdAccPrefix.Enabled = True
            txtOrdAccPrefix.Visible = True
        Else
            txtOrdAccPrefix.Text = ""
            txtOrdAccPrefix.Enabled = False
            txtOrdAccPrefix.Visible = False
        End If
    End Sub
#End Region

#Region "Color tab"

    Private Sub InitializeComponent_Custom()
        lblGridBG_Fill_BackColor.Tag = BACK_GROUND_COLOR
        lblGridBG_Fill_ForeColor.Tag = FORE_GROUND_COLOR
        lblUp_Fill_BackColor.Tag = BACK_GROUND_COLOR
        lblUp_Fill_ForeColor.Tag = FORE_GROUND_COLOR
        lblUp_Font_FontColor.Tag = BACK_GROUND_COLOR
        lblDown_Fill_BackColor.Tag = BACK_GROUND_COLOR
        lblDown_Fill_ForeColor.Tag = FORE_GROUND_COLOR
        lblDown_Font_FontColor.Tag = BACK_GROUND_COLOR
        lblNoChange_Fill_BackColor.Tag = BACK_GROUND_COLOR
        lblNoChange_Fill_ForeColor.Tag = FORE_GROUND_COLOR
        lblNoChange_Font_FontColor.Tag = BACK_GROUND_COLOR
        lblRowSelect.Tag = "RowSelect"
        lblCellSelect.Tag = "CellSelect"
        lblGridLines.Tag = "GridLines"

        radMWBackGroundColor.Tag = BACK_GROUND_COLOR
        radMWFontColorOnly.Tag = FORE_GROUND_COLOR

        FillAccessibleNames()
        LinkLabelClickHandler(tapMWColorSettings.Controls)

        'Label Button Click handler Set in InitializeComponent_Custom()

    End Sub

    ''' <summary>
    ''' ReadFromFile must run first, because every later step reads mobjRecordHelper. The font field
    ''' has the form "name,size,bold,italic": for example, "Arial,12,1,0" gives 12-pixel bold, not
    ''' italic. The tick-style field chooses the radio button: 2 selects background colouring, 0
    ''' selects font colour only, and any other number leaves both radios as they are.
    ''' </summary>
    Private Sub InitializeMWColorSettings_OnLoad()
        Dim pstrRowData As String = Nothing
        Dim lstrTemp() As String
        Dim lobjException As Exception
        Dim pstrRowSize As String 'Tick Style
        ReadFromFile()

        If mobjRecordHelper IsNot Nothing Then
            FillLabelsColorsFromRH(tapMWColorSettings.Controls)

            'Set Font Related Settings
            pstrRowData = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lblFont.AccessibleName.ToString)

            ' In Visual Basic a Nothing string equals "", so a missing font field also skips font
            ' setup.
            If pstrRowData <> "" Then
                lstrTemp = pstrRowData.Split(CType(",", Char))
                If lstrTemp.Length = 4 Then
                    Try
                        ' If a style flag is not an integer, such as "x", the conversion throws
                        ' and the font is applied without bold or italic.
                        SetFont(lstrTemp(0), lstrTemp(1), CType(lstrTemp(2), Integer) <> 0, CType(lstrTemp(3), Integer) <> 0, False)
                    Catch lobjException
                        SetFont(lstrTemp(0), lstrTemp(1), False, False, False)
                    End Try
                Else
                    ' When the field does not have exactly four parts, only the name and size are
                    ' used.
                    SetFont(lstrTemp(0), lstrTemp(1), False, False, False)
                End If
            End If

            'Scans for the radio button setting of color scheme Background of Fontcolor
            pstrRowSize = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constant.GridConstants.MWTickStyle)

            If pstrRowSize Is Nothing OrElse pstrRowSize.Trim.Length = 0 Then
                ' Assigning the integer 2 to a String variable stores "2", so an empty field
                ' behaves like background colouring.
                pstrRowSize = 2
            End If

            ' The value is compared as a number, so "2.0" also selects background colouring.
            If CType(pstrRowSize, Double) = 2 Then
                radMWBackGroundColor.Checked = True
            ElseIf CType(pstrRowSize, Double) = 0 Then
                radMWFontColorOnly.Checked = True
            End If
        Else
            ' Reached only when ReadFromFile left no record. An empty file already falls back to
            ' DEFAULT_COLORS, so this means reading or parsing failed.
            MessageBox.Show("File has No Colors Set", "Set Colors", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    'Fill Accessbile names for the label at the runtime
    Private Sub FillAccessibleNames()
        ' These names are the field keys used both when reading and when saving, so each must
        ' match a field name in the colour record. lblGridLines uses a literal key, not a
        ' constant.
        lblGridBG_Fill_BackColor.AccessibleName = Constant.GridConstants.BGColor
        lblGridBG_Fill_ForeColor.AccessibleName = Constant.GridConstants.FGColor
        lblUp_Fill_BackColor.AccessibleName = Constant.GridConstants.UpFillBGColor
        lblUp_Fill_ForeColor.AccessibleName = Constant.GridConstants.UpFillFGColor
        lblUp_Font_FontColor.AccessibleName = Constant.GridConstants.UpFontColor
        lblDown_Fill_BackColor.AccessibleName = Constant.GridConstants.DownFillBGColor
        lblDown_Fill_ForeColor.AccessibleName = Constant.GridConstants.DownFillFGColor
        lblDown_Font_FontColor.AccessibleName = Constant.GridConstants.DownFontColor
        lblNoChange_Fill_BackColor.AccessibleName = Constant.GridConstants.NochangeFillBGColor
        lblNoChange_Fill_ForeColor.AccessibleName = Constant.GridConstants.NochangeFillFGColor
        lblNoChange_Font_FontColor.AccessibleName = Constant.GridConstants.NoChangeFontColor
        lblRowSelect.AccessibleName = Constant.GridConstants.RowSelectBGColor
        lblCellSelect.AccessibleName = Constant.GridConstants.CellSelectBGColor
        lblFont.AccessibleName = Constant.GridConstants.GridFont
        lblGridLines.AccessibleName = "GridLines"
    End Sub

    ''' <summary>
    ''' Reloads the tab from DEFAULT_COLORS using the same parsing as the load path. The file is not
    ''' touched; the defaults persist only when the settings are saved.
    ''' </summary>
    Private Sub btnApplyDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyDefaults.Click

        Dim pstrRowData As String = Nothing
        Dim lstrTemp() As String
        Dim lobjException As Exception
        Dim pstrRowSize As String 'Tick Style

        mobjRecordHelper = Nothing
        ' Replacing the shared record means a later save, or FillLabelsColorsFromRH call, works
        ' from the defaults rather than the file contents.
        mobjRecordHelper = New RecordSplitter.RecordHelper(DEFAULT_COLORS)

        FillLabelsColorsFromRH(tapMWColorSettings.Controls)

        'Set Font Related Settings
        pstrRowData = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lblFont.AccessibleName.ToString)

        If pstrRowData <> "" Then
            lstrTemp = pstrRowData.Split(CType(",", Char))
            If lstrTemp.Length = 4 Then
                Try
                    SetFont(lstrTemp(0), lstrTemp(1), CType(lstrTemp(2), Integer) <> 0, CType(lstrTemp(3), Integer) <> 0, False)
                Catch lobjException
                    SetFont(lstrTemp(0), lstrTemp(1), False, False, False)
                End Try
            Else
                SetFont(lstrTemp(0), lstrTemp(1), False, False, False)
            End If
        End If

        'Scans for the radio button setting of color scheme Background of Fontcolor
        pstrRowSize = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constant.GridConstants.MWTickStyle)

        If pstrRowSize Is Nothing OrElse pstrRowSize.Trim.Length = 0 Then
            pstrRowSize = 2
        End If

        If CType(pstrRowSize, Double) = 2 Then
            radMWBackGroundColor.Checked = True
        ElseIf CType(pstrRowSize, Double) = 0 Then
            radMWFontColorOnly.Checked = True
        End If

    End Sub

    Private Sub lblFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFont.Click

        fdlgFontDialog.ShowColor = False
        fdlgFontDialog.ShowApply = False
        fdlgFontDialog.ShowEffects = True
        fdlgFontDialog.ShowHelp = False
        fdlgFontDialog.AllowVerticalFonts = False
        ' The dialog starts from the label's current family, size and style.
        fdlgFontDialog.Font = New Font(lblFont.Font.FontFamily, lblFont.Font.Size, lblFont.Font.Style, GraphicsUnit.Point)

        If DialogResult.OK = fdlgFontDialog.ShowDialog(Me) Then
            ' The Single size is converted to the string parameter, and SetFont then applies it to
            ' all grid sample labels in pixels.
            SetFont(fdlgFontDialog.Font.Name, fdlgFontDialog.Font.Size, fdlgFontDialog.Font.Bold, fdlgFontDialog.Font.Italic, False)
        End If

    End Sub

    ''' <summary>
    ''' Attached at run time by LinkLabelClickHandler to each tagged label. OK stores the picked
    ''' colour as the label's BackColor, which SaveNamesValues later reads.
    ''' </summary>
    Private Sub Label_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim objLabel As Label
        objLabel = CType(sender, Label)
        cdlgColorDialog.Color = objLabel.BackColor
        If DialogResult.OK = cdlgColorDialog.ShowDialog() Then
            objLabel.BackColor = cdlgColorDialog.Color
        End If
    End Sub
    'Add the label click handler for the each Label
    Private Sub LinkLabelClickHandler(ByRef pobjControls As Control.ControlCollection)
        Dim lobjControl As Control

        ' Recurses only into controls whose type name equals TYPE_GROUP_BOX. Labels are matched by
        ' exact type name, so a subclass of Label is skipped.
        For Each lobjControl In pobjControls
            If lobjControl.GetType.ToString = Constants.General.TYPE_GROUP_BOX Then
                LinkLabelClickHandler(lobjControl.Controls())
            ElseIf lobjControl.GetType.ToString = "System.Windows.Forms.Label" Then
                ' A Nothing Tag compares equal to "" in Visual Basic, so untagged labels get no
                ' handler. Running this twice attaches the handler twice, and the dialog then
                ' opens twice per click.
                If lobjControl.Tag <> "" Then
                    AddHandler CType(lobjControl, Label).Click, AddressOf Label_Click
                End If
            End If
        Next

    End Sub
    'Add the background color for the each Label from RecordHelper
    Private Sub FillLabelsColorsFromRH(ByRef pobjControls As Control.ControlCollection)
        Dim lstrTemp As String
        Dim lobjControl As Control

        ' Walks the same controls, in the same way, as LinkLabelClickHandler. mobjRecordHelper
        ' must not be Nothing.
        For Each lobjControl In pobjControls
            If lobjControl.GetType.ToString = Constants.General.TYPE_GROUP_BOX Then
                FillLabelsColorsFromRH(lobjControl.Controls())
            ElseIf lobjControl.GetType.ToString = "System.Windows.Forms.Label" Then
                If lobjControl.Tag <> "" Then
                    lstrTemp = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, CType(lobjControl, Label).AccessibleName)
                    ' Stored colours are ARGB integers as text; for example, "-16777216" is opaque
                    ' black. A missing or non-numeric field throws here.
                    CType(lobjControl, Label).BackColor = System.Drawing.Color.FromArgb(CType(lstrTemp, Integer))
                End If
            End If
        Next

    End Sub
    'Save the Selected colors in the color file
    Private Sub SaveMWColorSettings()
        ' Resets the name and value accumulators, collects them from the tab, writes the file and
        ' then applies the settings. Errors go only to debug output, and the form closes either
        ' way.
        Dim lobjException As Exception

        mstrNames = ""
        mstrValues = ""
        Try

            SaveNamesValues(tapMWColorSettings.Controls)
            SaveToFile()
            SetMarketWatchColorSettings()
        Catch lobjException
            Debug.WriteLine(" Error while saving ColorSettings " & lobjException.StackTrace)
            Debug.WriteLine(" Error while ColorSettings " & lobjException.Message)
        End Try

        Me.Close()

    End Sub
    'Get the names and values of selected colors In mstrNames & mstrValues (On Save Button Click)
    Private Sub SaveNamesValues(ByRef pobjControls As Control.ControlCollection)
        Dim lobjControl As Control

        ' Appends each name and value with a trailing "|", so the two strings stay aligned
        ' position for position.
        For Each lobjControl In pobjControls
            If lobjControl.GetType.ToString = Constants.General.TYPE_GROUP_BOX Then
                SaveNamesValues(lobjControl.Controls)
            ElseIf lobjControl.GetType.ToString = "System.Windows.Forms.Label" Then
                If lobjControl.Tag <> "" Then
                    mstrNames &= lobjControl.AccessibleName & "|"
                    mstrValues &= lobjControl.BackColor.ToArgb & "|"
                End If
            ElseIf lobjControl.GetType.ToString = Constants.General.TYPE_RADIO_BUTTON Then
                If lobjControl.Tag <> "" Then
                    mstrNames &= lobjControl.AccessibleName & "|"
                    ' The value is written as the Boolean text "True" or "False".
                    mstrValues &= CType(CType(lobjControl, GUI.cmpRadioButton), RadioButton).Checked & "|"
                End If
            End If
        Next

    End Sub
    'read the record from the file
    Private Sub ReadFromFile()
        'Creates a temp file if it does not exists on user's system
        If File.Exists(gstruserMWColorFile) = False Then
            ' Creates an empty file so the StreamReader below can open it. An empty first line
            ' then falls back to the defaults.
            Dim lstrmColorFile As FileStream = File.Create(gstruserMWColorFile)
            lstrmColorFile.Close()
        End If


        Dim pstrStringToParse As String
        Dim mobjStreamReader As StreamReader = Nothing
        Try

            mobjStreamReader = New StreamReader(gstruserMWColorFile)
            ' Only the first line is read; the whole record is stored on one line.
            pstrStringToParse = mobjStreamReader.ReadLine
            'If no color information is stored the load the default color
            If pstrStringToParse Is Nothing OrElse pstrStringToParse.Trim = "" Then
                pstrStringToParse = DEFAULT_COLORS
            End If

            mobjRecordHelper = Nothing
            If pstrStringToParse IsNot Nothing Then
                If pstrStringToParse.Trim <> "" Then
                    mobjRecordHelper = New RecordSplitter.RecordHelper(pstrStringToParse)
                End If
            Else
                mobjRecordHelper = Nothing
            End If
        Catch ex As Exception
            ' Leaves the record Nothing, so the caller shows its "no colors" warning.
            mobjRecordHelper = Nothing
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If mobjStreamReader IsNot Nothing Then
                mobjStreamReader.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Adds the font and tick-style fields, then writes the record line. Because mstrNames already
    ''' ends in "|", names "A|B|" become "A|B||GridFont|TickStyle". The values gain the same extra
    ''' empty field, so the positions still line up.
    ''' </summary>
    Private Sub SaveToFile()
        Dim lstrmWriter As StreamWriter = Nothing

        Try
            'If file already exists, bypass the current read-only attribute
            If File.Exists(gstruserMWColorFile) = True Then
                ' Clears a read-only attribute so the StreamWriter can overwrite the file.
                File.SetAttributes(gstruserMWColorFile, FileAttributes.Normal)
            End If

            lstrmWriter = New StreamWriter(gstruserMWColorFile)

            mstrNames &= "|" & lblFont.AccessibleName & "|" & Constant.GridConstants.MWTickStyle

            ' CInt(True) is -1 in Visual Basic, so a bold font is stored as, for example,
            ' "Arial,12,-1,0". The reader tests for <> 0, so -1 reads back as bold.
            mstrValues &= "|" & lblFont.Font.Name & "," & lblFont.Font.Size & "," & CInt(lblFont.Font.Bold) & "," & CInt(lblFont.Font.Italic)

            ' 2 is written when background colouring is chosen or when neither radio is checked; 0
            ' is written only for font colour only.
            If radMWBackGroundColor.Checked = True Then
                mstrValues &= "|" & 2
            ElseIf radMWFontColorOnly.Checked = True Then
                mstrValues &= "|" & 0
            Else
                mstrValues &= "|" & 2
            End If

            ' The line has the shape "0||~0|~names~values", with names and values as matching
            ' "|"-separated lists.
            lstrmWriter.WriteLine("0" & "||~" & "0" & "|~" & mstrNames & "~" & mstrValues)
            lstrmWriter.Flush()
            lstrmWriter.Close()
            lstrmWriter = Nothing
        Catch loException As Exception
            ' Closes the writer when the failure happened after it was opened, so the file is not
            ' left open.
            If lstrmWriter IsNot Nothing Then
                lstrmWriter.Close()
            End If
            MessageBox.Show(loException.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


#End Region
#Region "Color Profile"

    ''' <summary>
    ''' Setting the collection immediately rebuilds the form list from it.
    ''' </summary>
    Public Property ColorInfoCollection() As MyColorConfiguration.ColorInfoCollection
        Get
            Return mobjColorInfoCollection
        End Get
        Set(ByVal Value As MyColorConfiguration.ColorInfoCollection)
            mobjColorInfoCollection = Value
            RefreshDisplay()
        End Set
    End Property


    Private Sub lstFormName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFormName.SelectedIndexChanged
        Dim lobjColorInfoCollection As MyColorConfiguration.ColorInfoCollection

        ' Takes the collection for the selected form's Id. When it returns Nothing, the tabs from
        ' the previous selection stay.
        lobjColorInfoCollection = mobjColorInfoCollection.GetInfo(CType(lstFormName.SelectedItem, FormMaster).Id)
        If lobjColorInfoCollection IsNot Nothing Then
            DisplayCurrentColorInfoInPanel(lobjColorInfoCollection)
        End If


        ' Lets pending paint and layout messages run, so the rebuilt tabs appear at once.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub RefreshDisplay()
        FillColorInfoInListView()
    End Sub


    ''' <summary>
    ''' Removes and disposes every existing tab, then adds one tab per ColorInfo. Each tab holds a
    ''' single docked ColorSettingInfo editor, titled with the description plus two spaces.
    ''' </summary>
    Private Sub DisplayCurrentColorInfoInPanel(ByRef pobjColorInfoCollection As MyColorConfiguration.ColorInfoCollection)

        Dim lobjColorInfo As MyColorConfiguration.ColorInfo
        Dim lobjEditColorSetting As ColorSettingInfo
        Dim lintCounter As Integer
        Dim lobjTabPage As TabPage

        Dim loldPages As New System.Collections.Generic.List(Of TabPage)
        For Each loldPage As TabPage In tabColorCustomization.TabPages
            loldPages.Add(loldPage)
        Next
        ' Pages are copied out and cleared before being disposed, so no page is disposed while the
        ' TabControl still holds it.
        tabColorCustomization.TabPages.Clear()
        For Each loldPage As TabPage In loldPages
            loldPage.Dispose()
        Next
        System.Windows.Forms.Application.DoEvents()

        Me.SuspendLayout()

        lintCounter = 1

        For Each lobjColorInfo In pobjColorInfoCollection

            lobjEditColorSetting = New MyColorConfiguration.ColorSettingInfo

            lobjEditColorSetting.UserId = mlngUserId
            lobjEditColorSetting.CollectionCount = pobjColorInfoCollection.Count


            lobjEditColorSetting.ColorInfo = lobjColorInfo
            lobjEditColorSetting.Dock = DockStyle.Fill

            lobjTabPage = New TabPage(lobjColorInfo.Description & Space(2))
            Call lobjTabPage.Controls.Add(lobjEditColorSetting)

            tabColorCustomization.TabPages.Add(lobjTabPage)

            lintCounter = lintCounter + 1

        Next lobjColorInfo

        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Relies on each tab's first control being the ColorSettingInfo that
    ''' DisplayCurrentColorInfoInPanel placed there. Any other first control makes the cast throw.
    ''' </summary>
    Public Sub SaveListViewSettings()
        Dim lobjColorSettingInfo As ColorSettingInfo
        For Each lobjTabPage As TabPage In tabColorCustomization.TabPages
            lobjColorSettingInfo = CType(lobjTabPage.Controls.Item(0), ColorSettingInfo)
            lobjColorSettingInfo.SaveSettings()
        Next

    End Sub
    ''' <summary>
    ''' The controller's Boolean argument is True when either gblnLDBAll or gblnLDBSelf is set.
    ''' </summary>
    Private Sub FillColorInfoCollection()
        Dim lobjColorController As ColorController

        'GUI Changes for LDB -  passing Flag as true if only LDBAll/LDBSelf selected
        If gblnLDBAll = True OrElse gblnLDBSelf Then
            lobjColorController = New ColorController(mlngUserId, Application.StartupPath, True)
        Else
            lobjColorController = New ColorController(mlngUserId, Application.StartupPath, False)
        End If

        mobjColorInfoCollection = lobjColorController.ColorInfoCollection

    End Sub

    ''' <summary>
    ''' Forms are listed only when a colour collection has been set. When the list ends up empty,
    ''' the list and splitter are hidden and the form closes.
    ''' </summary>
    Private Sub FillColorInfoInListView()
        Dim lobjColorController As ColorController
        Dim lobjFormMasterCollection As FormMasterCollection
        Dim lobjFormMaster As FormMaster

        Try
            lstFormName.Items.Clear()

            'GUI Changes for LDB -  passing Flag as true if only LDBAll/LDBSelf selected
            If gblnLDBAll = True OrElse gblnLDBSelf Then
                lobjColorController = New ColorController(mlngUserId, Application.StartupPath, True)
            Else
                lobjColorController = New ColorController(mlngUserId, Application.StartupPath, False)
            End If

            lobjFormMasterCollection = lobjColorController.FormMasterCollection

            If mobjColorInfoCollection IsNot Nothing Then
                For Each lobjFormMaster In lobjFormMasterCollection.Values
                    lstFormName.Items.Add(lobjFormMaster)
                Next
            End If

            If lstFormName.Items.Count > 0 Then
                lstFormName.Visible = True
                ctlSplitter.Visible = True
            Else
                lstFormName.Visible = False
                ctlSplitter.Visible = False
                Debug.WriteLine("Error in FillColorInfoInListView . FormName Collection is blank.")
                Me.Close()
            End If
        Catch lexp As Exception
            Debug.WriteLine("Error in FillColorInfoInListView() in usersettings " & lexp.Message & " Time :- " & System.DateTime.Now.ToString)
        End Try

    End Sub

#End Region

#Region " Orders Tab Events & Functions "

    ''' <summary>
    ''' Turning the default quantity on unchecks the percentage option. Turning it off clears and
    ''' disables the text box.
    ''' </summary>
    Private Sub chkUseOrderDefaultDQ_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseOrderDefaultDQ.CheckedChanged
        If chkUseOrderDefaultDQ.Checked = True Then
            chkDQInpercentage.Checked = False
            txtDefaultDQ.Enabled = True
        Else
            txtDefaultDQ.Text = ""
            txtDefaultDQ.Enabled = False
        End If
    End Sub

    Private Sub chkUseOrderDefaultQuantity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseOrderDefaultQuantity.CheckedChanged
        If chkUseOrderDefaultQuantity.Checked = True Then
            txtDefaultQty.Enabled = True
        Else
            ' Clearing the text when unchecked means no old default stays behind in the disabled
            ' box.
            txtDefaultQty.Text = ""
            txtDefaultQty.Enabled = False
        End If
    End Sub

    Private Sub chkUserDefaultProtectionPercentage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUserDefaultProtectionPercentage.CheckedChanged
        If chkUserDefaultProtectionPercentage.Checked = True Then
            txtDefaultProtectionPrice.Enabled = True
        Else
            ' Same clear-and-disable pattern as the other default fields.
            txtDefaultProtectionPrice.Text = ""
            txtDefaultProtectionPrice.Enabled = False
        End If
    End Sub

    Private Sub chkUseOrderDefaultPrice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseOrderDefaultPrice.CheckedChanged
        If chkUseOrderDefaultPrice.Checked = True Then
            txtDefaultPrice.Enabled = True
        Else
            ' Same clear-and-disable pattern as the other default fields.
            txtDefaultPrice.Text = ""
            txtDefaultPrice.Enabled = False
        End If
    End Sub

#End Region

#End Region


End Class
