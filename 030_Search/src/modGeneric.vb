Imports ExpiryDateControl
Imports Crownwood.Magic.Docking
Module modGeneric
    Private wc As WindowContent
    ''' <summary>
    ''' Fills only the direct children in pobjControls and does not descend into group boxes, unlike
    ''' ResetControls. Any exception stops the loop, so controls after the failing one keep their
    ''' old values.
    ''' </summary>
    Public Sub FillConrolsWithValues(ByRef pobjControls As Windows.Forms.Control.ControlCollection, ByVal pintRecordNumber As Int32, ByVal pintNameRow As Int32, ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pobjForm As Form)
        ''enumerate all controls placed on form
        Dim lobjControl As Windows.Forms.Control
        Dim lobjExpControl As ExpiryDateControl.ExpiryDateControl
        Try
            ' Types are matched by exact runtime type name, so a control derived from TextBox or
            ' another listed type matches only if its own full name equals the constant.
            For Each lobjControl In pobjControls
                ''for each control found
                ''check whether it is a textbox (or) a datetime picker (or) a checkbox (or) a Datge Object
                ''if yes the take the control name i.e.,prefix (e.g., "txtn_fldname" (or) "dtpn_fldname" (or) "chkn_fldname" (or) "dtoexd_fileid") from 4 , remaining name is field/column name
                ''from that column name get the value from record helper (ensure the column name reached from prefix (e.g., "txtn_fldname" (or) "dtpn_fldname" (or) "chkn_fldname") exactly matches with the field name / Column name in database
                ''Show that field value in the appropriate control
                If lobjControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                    ' The first three characters of the control name are dropped to get the field
                    ' name, e.g. "txtClientCode" reads field "ClientCode". A name shorter than
                    ' three characters throws and ends the fill.
                    lobjControl.Text = pobjRecordHelper.getFieldByName(pintRecordNumber, lobjControl.Name.Substring(3), pintNameRow)
                End If
                If lobjControl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER Then
                    ' A value outside the picker's MinDate to MaxDate range throws, and the error
                    ' is handled by the Catch below.
                    SetDateControlValue(lobjControl, pobjRecordHelper.getFieldByName(pintRecordNumber, lobjControl.Name.Substring(3), pintNameRow))
                End If
                If lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                    SetCheckControlValue(lobjControl, pobjRecordHelper.getFieldByName(pintRecordNumber, lobjControl.Name.Substring(3), pintNameRow))
                End If
                If lobjControl.GetType.ToString = "ExpiryDateControl.ExpiryDateControl" Then
                    lobjExpControl = lobjControl
                    lobjExpControl.ExpiryDate = pobjRecordHelper.getFieldByName(pintRecordNumber, lobjControl.Name.Substring(3), pintNameRow)
                End If
            Next
        Catch err As Exception
            ' Failures go to debug output and are shown to the user, since the form may be only
            ' partly filled.
            Debug.WriteLine("Error in FillControlsWithValues", err.Message)
            MessageBox.Show(pobjForm, "The form could not be filled completely: " & err.Message, pobjForm.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' The cursor is set back to Default whether or not filling succeeded.
            pobjForm.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Clears text boxes, date pickers and check boxes, recursing into group boxes. Combo boxes and
    ''' expiry date controls keep their values.
    ''' </summary>
    Public Sub ResetControls(ByRef pobjControls As Windows.Forms.Control.ControlCollection)
        Dim lobjControl As Windows.Forms.Control
        ''enumerate all controls placed on form
        For Each lobjControl In pobjControls
            ''for each control found
            ''check whether it is a textbox (or) a datetime picker (or) a checkbox (or) a groupbox
            ''if yes the reset the controls
            If (lobjControl.GetType.ToString() = Constants.General.TYPE_TEXT_BOX) Then
                lobjControl.Text = ""
            End If
            If (lobjControl.GetType.ToString() = Constants.General.TYPE_DATE_TIME_PICKER) Then
                ' A picker with a check box is cleared by unchecking it and keeps its date.
                ' Without a check box it cannot be blank, so it is set to the current date and
                ' time instead.
                If CType(lobjControl, System.Windows.Forms.DateTimePicker).ShowCheckBox Then
                    CType(lobjControl, System.Windows.Forms.DateTimePicker).Checked = False
                Else
                    CType(lobjControl, System.Windows.Forms.DateTimePicker).Value = Now
                End If
            End If
            If (lobjControl.GetType.ToString() = Constants.General.TYPE_CHECK_BOX) Then
                CType(lobjControl, System.Windows.Forms.CheckBox).Checked = False
            End If
            If lobjControl.GetType.ToString = Constants.General.TYPE_GROUP_BOX Then
                ' Only group boxes are descended into. Children of panels or other containers are
                ' not reset.
                ResetControls(lobjControl.Controls)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Does not recurse. Disabling a group box still makes its children unusable, because Windows
    ''' Forms disables children of a disabled parent.
    ''' </summary>
    Public Sub EnableDisableControls(ByRef pobjControls As Windows.Forms.Control.ControlCollection, ByVal pblnEnable As Boolean)
        ''enumerate all controls placed on form
        For Each lobjControl As Windows.Forms.Control In pobjControls
            ''for each control found
            ''check whether it is a textbox (or) a datetime picker (or) a combobox (or) a groupbox (or) an expiry date control (or) a checkbox
            ''if yes the enable/disable the controls depends pblnEnable 
            If lobjControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX OrElse lobjControl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER OrElse lobjControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX OrElse _
               lobjControl.GetType.ToString = Constants.General.TYPE_GROUP_BOX OrElse lobjControl.GetType.ToString = "ExpiryDateControl.ExpiryDateControl" OrElse lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                lobjControl.Enabled = pblnEnable
            End If
        Next
    End Sub
    ''' <summary>
    ''' Nothing, blank or unparsable input only unchecks the picker and leaves its Value unchanged.
    ''' </summary>
    Public Sub SetDateControlValue(ByRef pdtpControl As Windows.Forms.DateTimePicker, ByVal pstrData As String)
        If pstrData Is Nothing OrElse pstrData.Trim = "" Then
            pdtpControl.Checked = False
            Exit Sub
        End If
        If Not IsDate(pstrData.Trim) Then
            pdtpControl.Checked = False
            Exit Sub
        End If
        ' The string is converted with the current culture, as IsDate uses above.
        pdtpControl.Value = pstrData
    End Sub
    ''' <summary>
    ''' Only "1", after trimming, checks the box. Any other value, such as "true", "Y" or "01",
    ''' unchecks it.
    ''' </summary>
    Public Sub SetCheckControlValue(ByRef pchkControl As Windows.Forms.CheckBox, ByVal pstrData As String)
        If pstrData Is Nothing Then
            pchkControl.Checked = False
            Exit Sub
        End If
        If pstrData.Trim = "1" Then
            pchkControl.Checked = True
        Else
            pchkControl.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' A list view row for one contract. Column order is Id, Symbol, Instrument, ExpiryDate,
    ''' StrikePrice, OptionType, Token, and the list view's column headers must follow the same
    ''' order.
    ''' </summary>
    Public Class ContractItem
        Inherits System.Windows.Forms.ListViewItem
        Private mstrId As String
        Private mstrSymbol As String
        Private mstrInstrument As String
        Private mstrExpiryDate As String
        Private mstrStrikePrice As String
        Private mstrOptionType As String
        Private mstrToken As String
        ''' <summary>
        ''' Setters change only the stored field. Text and SubItems set in the constructor are not
        ''' updated.
        ''' </summary>
        Public Property Id() As String
            Get
                Return mstrId
            End Get
            Set(ByVal Value As String)
                mstrId = Value
            End Set
        End Property
        Public Property Symbol() As String
            Get
                Return mstrSymbol
            End Get
            Set(ByVal Value As String)
                mstrSymbol = Value
            End Set
        End Property
        Public Property Instrument() As String
            Get
                Return mstrInstrument
            End Get
            Set(ByVal Value As String)
                mstrInstrument = Value
            End Set
        End Property
        Public Property ExpiryDate() As String
            Get
                Return mstrExpiryDate
            End Get
            Set(ByVal Value As String)
                mstrExpiryDate = Value
            End Set
        End Property
        Public Property StrikePrice() As String
            Get
                Return mstrStrikePrice
            End Get
            Set(ByVal Value As String)
                mstrStrikePrice = Value
            End Set
        End Property
        Public Property OptionType() As String
            Get
                Return mstrOptionType
            End Get
            Set(ByVal Value As String)
                mstrOptionType = Value
            End Set
        End Property
        Public Property Token() As String
            Get
                Return mstrToken
            End Get
            Set(ByVal Value As String)
                mstrToken = Value
            End Set
        End Property
        Public Sub New(ByVal pstrId As String, ByVal pstrSymbol As String, _
        ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, _
        ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrToken As String)
            MyBase.New()
            mstrId = pstrId
            mstrSymbol = pstrSymbol
            mstrInstrument = pstrInstrument
            mstrExpiryDate = pstrExpiryDate
            mstrStrikePrice = pstrStrikePrice
            mstrOptionType = pstrOptionType
            mstrToken = pstrToken

            Me.Text = pstrId
            Me.SubItems.Add(pstrSymbol)
            Me.SubItems.Add(pstrInstrument)
            Me.SubItems.Add(pstrExpiryDate)
            Me.SubItems.Add(pstrStrikePrice)
            Me.SubItems.Add(pstrOptionType)
            Me.SubItems.Add(pstrToken)
        End Sub
    End Class
    ''' <summary>
    ''' Returns silently when the manager is Nothing. Any other failure, such as a Nothing control
    ''' of interest, is only written to debug output.
    ''' </summary>
    Public Sub ShowDockableMsgPnl(ByRef pobjContainerControl As System.Windows.Forms.ContainerControl, ByRef pobjControlOfInterest As Windows.Forms.Control, ByVal pstrTitle As String, ByVal dockstyle As Integer, ByRef pobjInnerControl As Windows.Forms.Control, ByRef pobjdockmanger As Crownwood.Magic.Docking.DockingManager)
        Try
            If pobjdockmanger Is Nothing Then Exit Sub
            If Not pobjInnerControl Is Nothing Then
                pobjdockmanger.InnerControl = pobjInnerControl
            End If
            Dim lobjContent As Crownwood.Magic.Docking.Content
            lobjContent = New Crownwood.Magic.Docking.Content(pobjdockmanger)
            lobjContent.Control = pobjControlOfInterest
            lobjContent.Title = pstrTitle
            lobjContent.FullTitle = pstrTitle
            lobjContent.CloseButton = False
            lobjContent.Control.BackColor = pobjContainerControl.BackColor
            ' Docked and auto-hide panels are 245 wide by 100 high. Floating panels are 245 by
            ' 450.
            lobjContent.AutoHideSize = New System.Drawing.Size(245, 100)
            lobjContent.DisplaySize = New System.Drawing.Size(245, 100)
            lobjContent.FloatingSize = New System.Drawing.Size(245, 450)
            lobjContent.Docked = True
            pobjdockmanger.Contents.Add(lobjContent)
            ' dockstyle is passed to the manager as its docking state. wc keeps only the window
            ' content from the most recent call.
            wc = pobjdockmanger.AddContentWithState(lobjContent, dockstyle)
            pobjdockmanger.AddContentToWindowContent(lobjContent, wc)
            ' Contents(0) is the first content held by this manager. It is the new panel only when
            ' the manager was empty before this call.
            pobjdockmanger.Contents(0).Docked = True
        Catch ex As Exception
            Debug.WriteLine("Error in ShowDockableMsgPnl : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Enter in a contract list gets the selected contract, as double-click does: a ListView does
    ''' not take Enter, which would press the AcceptButton (Find), as it still does elsewhere.
    ''' Before a search the button is disabled and Enter there does nothing.
    ''' </summary>
    Public Function PressedOnEnterInList(ByVal pKeyData As Keys, ByVal pobjList As Control, ByVal pobjButton As Button) As Boolean
        If pKeyData <> Keys.Enter OrElse Not pobjList.Focused Then Return False
        pobjButton.PerformClick()
        Return True
    End Function
End Module
