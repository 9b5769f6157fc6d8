Imports System.ComponentModel
Imports System.IO
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic

Partial Public Class frmChart
    Inherits System.Windows.Forms.Form

#Region "Class Variables"
#End Region

#Region "Controls"
#End Region

#Region "Windows APIs"
#End Region

#Region "Enumerations"
    ''' <summary>
    ''' The Tag of each tbMain button that tbMain_ButtonClick acts on.
    ''' </summary>
    Private Enum ENUM_TOOLBAR_BTN
        BtnIndHelp = 1
        BtnZoomIn = 2
        BtnZoomOut = 3
        BtnScrollLeft = 4
        BtnScrollRight = 5
    End Enum

    ''' <summary>
    ''' Each enum holds the red, green and blue parts of one default colour. Equal member values are
    ''' allowed, as in the all-zero enums.
    ''' </summary>
    Private Enum DefaultBackDropColor
        Red = 0
        Green = 0
        Blue = 0
    End Enum

    Private Enum DefaultWallColor
        Red = 0
        Green = 0
        Blue = 0
    End Enum

    Private Enum DefaultGridsColor
        Red = 0
        Green = 0
        Blue = 0
    End Enum

    Private Enum DefaultLegendsColor
        Red = 255
        Green = 255
        Blue = 255
    End Enum

    Private Enum DefaultFootNoteColor
        Red = 255
        Green = 0
        Blue = 0
    End Enum

    Private Enum DefaultAxisColor
        Red = 255
        Green = 255
        Blue = 255
    End Enum

    Private Enum DefaultPriceColor
        Red = 0
        Green = 255
        Blue = 0
    End Enum

    Private Enum DefaultVolumeColor
        Red = 0
        Green = 0
        Blue = 255
    End Enum
#End Region

#Region "Form Functions"
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ''Rotates the chart from right to left
        MSChart1.Plot.View3d.Set(r + ii, e_val)
        ii += 3
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ''Rotates the chart from down to up
        MSChart1.Plot.View3d.Set(r, e_val + iii)
        ' Elevation grows by 3 per tick in the same way, from the captured elevation.
        iii += 3
    End Sub

    Private Sub HScroll1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HScroll1.ValueChanged
        ''Moves the chart to right or left
        If pnlChart.Left + MSChart1.Width > 1024 Then
            MSChart1.Left = -HScroll1.Value
        End If
        ' A value of 0 always snaps the chart back to the left edge, whatever its width.
        If HScroll1.Value = 0 Then
            MSChart1.Left = 0
        End If
    End Sub

    Private Sub StopRotation()
        Timer1.Enabled = False
        Timer2.Enabled = False
        ''Sets the rotation of the chart to the starting point
        e_val = MSChart1.Plot.View3d.Elevation
        r = MSChart1.Plot.View3d.Rotation
        ii = 1
        iii = 1
    End Sub

    Private Sub Rotatechart()
        ''Rotates the chart to right along x and y axis
        e_val = MSChart1.Plot.View3d.Elevation
        r = MSChart1.Plot.View3d.Rotation
        Timer1.Enabled = True
    End Sub

    Public Function CreateBitmap(ByVal Control As System.Windows.Forms.Control) As Bitmap
        ''Creates a bitmap for printing
        ' The bitmap is 21 pixels shorter than the control and is drawn from the control's
        ' top-left corner, so the bottom 21 pixels are left out. For example, a 600x400 control
        ' gives a 600x379 image.
        Dim bmp As New Bitmap(Control.Width, Control.Height - 21)
        ' The control draws itself into the bitmap (the window copy through user32 and gdi32 is
        ' not to be had here), then its visible children over it, the frontmost last.
        Control.DrawToBitmap(bmp, New Rectangle(0, 0, Control.Width, Control.Height))
        For intChild As Integer = Control.Controls.Count - 1 To 0 Step -1
            If Control.Controls(intChild).Visible Then Control.Controls(intChild).DrawToBitmap(bmp, Control.Controls(intChild).Bounds)
        Next
        Return bmp
    End Function

    Public Sub SavePicture()
        Dim objSave As SaveFileDialog
        Dim mPrinbitMap As Bitmap

        Try
            If Not mblnIsTechnicalChart Then
                ' Each pass shrinks the chart and the scroll range by 2500 until the range is 100
                ' or less, so the whole chart sits in view before the capture. For example,
                ' Maximum 5100 becomes 2600, then 100: two passes, and the chart is 5000 narrower.
                While HScroll1.Maximum > 100
                    MSChart1.Width = MSChart1.Width - 2500
                    If HScroll1.Maximum = 0 Then
                        HScroll1.Maximum = 2500
                    Else
                        HScroll1.Maximum = HScroll1.Maximum - 2500
                    End If
                    HScroll1.Value = 0
                End While
                objSave = New SaveFileDialog
                objSave.Filter = "Chart Files|*.bmp"
                objSave.FileName = mstrTitle
                If objSave.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If objSave.FileName = "" Then Exit Sub
                    ' The capture copies pixels off the screen, so pending repaints of the resized
                    ' chart have to run before it.
                    Application.DoEvents()
                    ' Save captures the panel, while print and e-mail capture only MSChart1.
                    mPrinbitMap = CreateBitmap(pnlChart)
                    mPrinbitMap.Save(objSave.FileName, Imaging.ImageFormat.Bmp)
                    mPrinbitMap = Nothing
                End If
            Else
                CD1.Filter = "Stock Chart Files|*.scf"
                CD1.FileName = mstrTitle
                CD1.ShowSave()
                If CD1.FileName Is Nothing OrElse CD1.FileName = "" Then
                    Exit Sub
                End If
                Try
                Catch objExp As Exception
                    System.Windows.Forms.MessageBox.Show("Couldn't save chart")
                End Try
            End If
        Catch objExp As Exception
            System.Windows.Forms.MessageBox.Show("Couldn't save chart", "Chart", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub printPicture(ByVal pblnPreview As Boolean)
        Dim objPreviewDialog As PrintPreviewDialog
        Dim objPrintDialog As PrintDialog
        Dim objpd As PrintDocument
        If Not mblnIsTechnicalChart Then
            While HScroll1.Maximum > 100
                MSChart1.Width = MSChart1.Width - 2500
                If HScroll1.Maximum = 0 Then
                    HScroll1.Maximum = 2500
                Else
                    HScroll1.Maximum = HScroll1.Maximum - 2500
                End If
                HScroll1.Value = 0
            End While
            ' Lets the chart repaint at its reduced width before the screen is copied.
            Application.DoEvents()
            ' The bitmap stays in a field because pd_PrintPage draws it later, when the page is
            ' rendered.
            mPrintBitMap = CreateBitmap(MSChart1)
            objpd = New PrintDocument()
            AddHandler objpd.PrintPage, AddressOf pd_PrintPage
            Dim objPageSetup As New PageSetupDialog()
            If pblnPreview Then
                objPreviewDialog = New PrintPreviewDialog()
                objPreviewDialog.Document = objpd
                objPreviewDialog.Document.DefaultPageSettings.Landscape = True
                objPreviewDialog.ShowDialog()
            Else
                objPrintDialog = New PrintDialog()
                objPrintDialog.Document = objpd
                If objPrintDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Landscape is set only after the user confirms, just before Print, so it
                    ' overrides what the dialog returned.
                    objPrintDialog.Document.DefaultPageSettings.Landscape = True
                    objpd.DefaultPageSettings.Landscape = True
                    objpd.Print()
                End If
            End If
        Else

        End If
    End Sub

    Private Sub getEmailParams(ByVal pstrToEmailID As String, ByVal pstrEmailBody As String)
        Dim objOutLook As Object
        Dim objEmailSession As Object

        ' The email form is closed before anything else, so it is gone even when no recipient was
        ' given.
        ' Every open chart hears the shared event, once per RefreshChart; only the chart whose
        ' email form is open answers it, once.
        If mobjEmail Is Nothing Then Exit Sub
        mobjEmail.Close()
        ' Not disposed here: disposing the dialog inside its own Send click keeps Mono's
        ' ShowDialog from returning.
        mobjEmail = Nothing

        ' An empty recipient cancels quietly, without sending mail or showing a message.
        If pstrToEmailID = "" Then
            Exit Sub
        End If
        Try
            Dim strBitMap As String
            ''saves the chart bitmap
            strBitMap = Path.Combine(System.Windows.Forms.Application.StartupPath, mstrTitle & ".bmp")
            ' mPrintBitMap must already hold a capture from SendEmail. It is cleared after saving,
            ' so every mail needs a fresh capture.
            mPrintBitMap.Save(strBitMap, Imaging.ImageFormat.Bmp)
            mPrintBitMap = Nothing

            objOutLook = CreateObject("Outlook.Application")
            ' Item type 0 is an Outlook mail item.
            objEmailSession = objOutLook.CreateItem(0)
            With objEmailSession
                .To = pstrToEmailID
                .Subject = mstrTitle
                .Body = pstrEmailBody
                .Attachments.Add(strBitMap)
                .Send()
            End With
            objEmailSession = Nothing
            objOutLook = Nothing
            ''Deletes the file
            If File.Exists(strBitMap) Then
                File.Delete(strBitMap)
            End If
            MessageBox.Show("Chart emailed successfully ", mstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch objExpection As Exception
            MessageBox.Show("Unable to Send Email -" & objExpection.Message.ToString(), mstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    Private Sub SetCombinationalCharts(ByVal pintPriceChart As Integer, ByVal pintVolChart As Integer)
        ''Sets the default chart
        cboPriceChartType.SelectedIndex = pintPriceChart
        cboVolChartType.SelectedIndex = pintVolChart
    End Sub

    Public Sub SendEmail()
        ' The capture is taken before the dialog opens, so the email form is not in the image.
        mPrintBitMap = CreateBitmap(MSChart1)

        mobjEmail = New frmEmail
        ' Modal: getEmailParams works from the bitmap captured above.
        mobjEmail.ShowDialog()
        mobjEmail = Nothing
    End Sub

#End Region

#Region "Print"
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim objFont As New Font("tahoma", 6)
        ' Draws the capture at full size from the page origin with no scaling, so a wide chart can
        ' run past the page edge.
        e.Graphics.DrawImage(mPrintBitMap, 0, 0)
    End Sub

#End Region

#Region "DropDownMenu Handlers"
    ''' <summary>
    ''' Changes the view to Normal
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub MnuChartNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuChartNormal.Click
        toolBarFucntion("NORMALVIEW")
    End Sub

    ''' <summary>
    ''' Zoom in the chart
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub MnuChartZoomin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuChartZoomin.Click
        toolBarFucntion("ZOOMIN")
    End Sub
    ''' <summary>
    ''' Zooms out the chart
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub MnuZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuZoomOut.Click
        toolBarFucntion("ZOOMOUT")
    End Sub
    ''' <summary>
    ''' Preview the current selected chart
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub MnuChartPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuChartPreview.Click
        toolBarFucntion("PREVIEW")
    End Sub
    ''' <summary>
    ''' Prints the current selected chart
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub MnuChartPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuChartPrint.Click
        toolBarFucntion("PRINT")
    End Sub

    ''' <summary>
    ''' Changes the colours and display settings of the chart
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub MnuChartData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuChartData.Click, MnuChartShowLegends.Click, MnuChartMarkers.Click, MnuChartGrids.Click, MnuChartBorders.Click, MnuChartShadow.Click, MnuChartBgDrop.Click, MnuChartWallColor.Click, MnuBackDropcolor.Click, MnuWallColor.Click, MnuGridColor.Click, MnuLegendColor.Click, MnuFootnoteColor.Click, MnuAxisColor.Click, MnuSaveColors.Click, MnuDefaultColors.Click, MnuChartDataValues.Click, MnuChartLegends.Click, MnuChartLegendMarkers.Click, MnuMean.Click, MnuRegression.Click, Mnudeviation.Click, MnuBgChartGrid.Click, MnuBgChartBorders.Click, MnuBgChartShadow.Click
        Dim strMnuItem As String
        strMnuItem = CType(sender, GUI.cmpMenuItem).Text
        ' Dispatch is by the upper-cased menu caption, so renaming a menu item changes what it
        ' does. Unmatched captions go to toolBarFucntion unchanged apart from case.
        Select Case UCase(strMnuItem)
            Case "CHANGE BACKDROP COLOR"
                toolBarFucntion("BACKDROP")
            Case "CHANGE WALL COLOR"
                toolBarFucntion("WALLCOLOR")
            Case "CHANGE GRIDS COLOR"
                toolBarFucntion("GRIDSCOLOR")
            Case "CHANGE LEGEND COLOR"
                toolBarFucntion("LEGENDCOLORS")
            Case "CHANGE FOOTNOTE COLOR"
                toolBarFucntion("FOOTNOTECOLOR")
            Case "CHANGE AXIS COLOR"
                toolBarFucntion("AXISCOLORS")
            Case "SAVE COLOR SETTINGS"
                toolBarFucntion("SAVECOLORS")
            Case "DEFAULT COLOR SETTINGS"
                toolBarFucntion("DEFAULTCOLORS")
            Case "SHOW/HIDE CHART DATA VALUES"
                toolBarFucntion("DATAPOINTS")
            Case "SHOW/HIDE CHART LEGENDS"
                toolBarFucntion("LEGENDS")
            Case "SHOW/HIDE LEGEND MARKERS"
                toolBarFucntion("MARKER")
            Case "SHOW/HIDE BACKGROUND CHART GRID"
                toolBarFucntion("CHARTGRIDS")
            Case "SHOW/HIDE BACKGROUND CHART BORDERS"
                toolBarFucntion("BORDER")
            Case "SHOW/HIDE BACKGROUND CHART SHADOW"
                toolBarFucntion("SHADOW")
            Case "SET DEFAULTS"
                ''Sets the default view
                MSChart1.Width = pnlChart.Width - 20
                MSChart1.Height = pnlChart.Height - 50
                MSChart1.Top = 20
                MSChart1.Left = 10
                ' These assignments raise the combo handlers, which redraw the series unless
                ' mblnIsDefault is set.
                cboPriceChartType.SelectedIndex = 6
                cboVolChartType.SelectedIndex = 1
            Case "COLUMNS <----> ROWS"
                toolBarFucntion("COLUMNS <----> ROWS")
            Case Else
                toolBarFucntion(UCase(strMnuItem))
        End Select
    End Sub
    ''' <summary>
    ''' Sets the maximum number of divisions of each axis of the chart
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub MnuChartMaxDiv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuChartMaxDiv.Click
        toolBarFucntion("DIVISION")
    End Sub
    ''' <summary>
    ''' Rotates the chart in 360 degree
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub MnuChartRotate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuChartRotate.Click
        toolBarFucntion("ROTATE")
    End Sub
    ''' <summary>
    ''' Stops the rotation of the chart
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub MnuChartStopRotation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuChartStopRotation.Click
        'Call the function
        toolBarFucntion("STOPROTATE")
    End Sub
    ''' <summary>
    ''' Saves the chart
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub MnuChartSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuChartSave.Click
        'Call the function
        toolBarFucntion("SAVE")
    End Sub

    ''' <summary>
    ''' Changes the chart type to the chart type selected from the context menu of the chart.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub MnuChart2DBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuChart2DBar.Click, MnuChart3DBar.Click, MnuChart2DLine.Click, MnuChart3DLine.Click, MnuChart2DArea.Click, MnuChart3DArea.Click, MnuChart2DStep.Click, MnuChart3DStep.Click, MnuChart2DCombo.Click, MnuChart3DCombo.Click, Mnu2dBar.Click, Mnu3dBar.Click, Mnu2dLine.Click, Mnu3dLine.Click, Mnu2dArea.Click, Mnu3dArea.Click, Mnu2dStep.Click, Mnu3dStep.Click, Mnu2dCombo.Click, Mnu3dCombo.Click
        ''Changes the chart type on click of menu (the context menu's captions are mixed case)
        toolBarFucntion(UCase(CType(sender, GUI.cmpMenuItem).Text))
    End Sub

    ''' <summary>
    ''' Changes the chart type to combinational charts
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub mnuChartCombine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChartCombine.Click, mnuChartTypeCombine.Click
        Dim objcombi As New frmCombinationalCharts
        'Shows the combinational chart dialog
        objcombi.ShowDialog()
    End Sub
#End Region

#Region "Combo Chart Functions"

    ''' <summary>
    ''' Changes the type of chart price series depending on the check box checked status
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrice.Click
        ''If the check box is checked 
        If chkPrice.Checked = True Then
            ''Enables the combo box
            cboPriceChartType.Enabled = True
        Else
            ''Else disables the combo box
            cboPriceChartType.Enabled = False
            ''And sets the check mark to volume check box
            ChkVolume.Checked = True
            ''Enables the volume chart combobox
            cboVolChartType.Enabled = True
        End If
        'Disables/Enables the chart menu
        EnableDisableChartMenus()

        ''Loads the stock chart
        LoadBasicChart()

    End Sub

    ''' <summary>
    ''' Changes the type of chart volume series depending on the check box checked status
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkVolume_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkVolume.Click
        ''If the check box is checked 
        If ChkVolume.Checked = True Then
            ''Enables the combo box
            cboVolChartType.Enabled = True
        Else
            ''Else disables the combo box
            cboVolChartType.Enabled = False
            ''And sets the check mark to price check box
            chkPrice.Checked = True
            ''Enables the price chart combobox
            cboPriceChartType.Enabled = True
        End If
        'Disables/Enables the chart menu
        EnableDisableChartMenus()
        ''Loads the stock chart
        LoadBasicChart()
    End Sub

    ''' <summary>
    ''' Changes the price series chart type
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cboPriceChartType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPriceChartType.SelectedIndexChanged
        ' mblnIsDefault suppresses this handler while indexes are set from code, as in
        ' SetCombinationalCharts.
        If mblnIsDefault = True Then Exit Sub
        ''Stops the rotation
        StopRotation()
        ''If volume check box is checked
        If ChkVolume.Checked = True Then
            ''Changes the price series type
            MSChart1.Plot.SeriesCollection.Item(1).SeriesType = CType(cboPriceChartType.SelectedIndex, MSChart20Lib.VtChSeriesType)
        Else
            ''Else changes the chart type same as the volume chart and redraws the chart
            toolBarFucntion(UCase(cboPriceChartType.Text.Trim()))
        End If
    End Sub

    ''' <summary>
    ''' Changes the volume series chart type
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cboVolChartType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboVolChartType.SelectedIndexChanged
        ' Same mblnIsDefault guard as the price combo.
        If mblnIsDefault = True Then Exit Sub

        ''Stops the rotation
        StopRotation()
        ''If price chart checkbox is checked
        If chkPrice.Checked = True Then
            ''Changes the volume series type
            MSChart1.Plot.SeriesCollection.Item(2).SeriesType = CType(cboVolChartType.SelectedIndex, MSChart20Lib.VtChSeriesType)
        Else
            ''Changes the chart type same as the price series, and redraws the chart
            toolBarFucntion(UCase(cboVolChartType.Text.Trim()))
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Raises the event that indicator help is to be shown
    ''' </summary>
    ''' <param name="sender">Control raising the event</param>
    ''' <param name="e">arguments</param>
    Private Sub btnIndHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndHelp.Click
        ''Calls the procedure to show help
        toolBarFucntion("INDHELP")
    End Sub

#Region "Form Handlers"
    ''' <summary>
    ''' Raises the closing event of the form
    ''' </summary>
    ''' <param name="sender">Control raising the event</param>
    ''' <param name="e">arguments</param>
    Private Sub frmChart_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        Dim strMsg As String
        ''Removes the form from the collection
        If Not gobjChartsColl Is Nothing Then
            ' The token is the key of this form in gobjChartsColl, so it is removed only when
            ' present.
            If gobjChartsColl.ContainsKey(mstrToken) = True Then
                gobjChartsColl.Remove(mstrToken)
            End If
        End If
        ' Only chart type 0 sends this message when the form closes.
        If mintChartType = 0 Then
            If Not mobjSocketHelper Is Nothing Then
                strMsg = "CLOSEMBP|" & mobjBusinessLogic.LoginDetails.UserId & "|" & mobjBusinessLogic.LoginDetails.LoginKeyValue & "|" & mstrToken
                mobjSocketHelper.SendData(strMsg)
            End If
        End If
    End Sub

    Private Sub MSChart1_MouseDownEvent(ByVal sender As System.Object, ByVal e As AxMSChart20Lib._DMSChartEvents_MouseDownEvent) Handles MSChart1.MouseDownEvent
        ' Button 2 is the right mouse button, which opens the context menu at the click point.
        If e.button = 2 Then
            Me.MnuBasicChartCntxt.Show(Me.pnlChart, New Point(e.x, e.y))
        End If
    End Sub

    Private Sub frmChart_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Both form activation and chart activation set the key, so it stays current whichever one
        ' receives focus.
        gstrActiveChartKey = mstrToken
    End Sub

    Private Sub MSChart1_ChartActivated(ByVal sender As System.Object, ByVal e As AxMSChart20Lib._DMSChartEvents_ChartActivatedEvent) Handles MSChart1.ChartActivated
        gstrActiveChartKey = mstrToken
    End Sub


    ''' <summary>
    ''' Raises the event when the form is closed
    ''' </summary>
    ''' <param name="sender">Control raising the event</param>
    ''' <param name="e">arguments</param>
    Private Sub frmChart_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            ' Errors are ignored so that closing always completes. The other charts are arranged
            ' once this one is gone (taking it out of the MDI parent here makes Mono rebuild the
            ' closing window and end the program).
            gfrmMdiMain.BeginInvoke(New MethodInvoker(AddressOf gfrmMdiMain.SetWindowStyle))
        Catch objExp As Exception
        End Try
    End Sub
#End Region
End Class
