Imports Constants

Module modGeneralUtility

    ''' <summary>
    ''' FillOrderType() method used to fill Order types into multiselect
    ''' combo box having order types (IOC,DAY,G-T-D) and (ADD,Modify,Cancel)
    ''' </summary>
    ''' <param name="pcboExchange">Exchange Combobox</param>
    ''' <param name="pcboMarket">Market Combobox</param>
    ''' <param name="pcboSegment">Segment Combobox</param>
    ''' <param name="plbxOrderType">OrderType Listbox</param>
    ''' <remarks></remarks>
    Public Sub FillOrderType(ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, ByRef pcboSegment As ComboBox, ByRef plbxOrderType As ListBox)
        '------------------------------------------
        ' Fill the Orders into Multiselect Combo Box
        ' Order types are IOC, DAY,GTD and
        ' (ADD,Modify,Cancel)(DONE IN MODIFY ORDER FORM}
        '------------------------------------------
        plbxOrderType.Items.Clear()
        ' Intraday must stay at index 0 and delivery at index 1, because SetOrderType selects by
        ' these indices. The list is cleared first, so repeated calls do not duplicate items.
        plbxOrderType.Items.Add(General.ORDER_TYPE_INTRADAY)
        plbxOrderType.Items.Add(General.ORDER_TYPE_DELIVERY)

    End Sub

    ''' <summary>
    ''' GetOrderTypes() method used to get Order types from 
    ''' multiselect listbox having order types (IOC,DAY,G-T-D) and (ADD,Modify,Cancel)
    ''' </summary>
    ''' <param name="plbxOrderType"></param>
    ''' <returns> Returns ordertypes as comma separated values</returns>
    ''' <remarks></remarks>
    Public Function GetOrderTypes(ByRef plbxOrderType As ListBox) As String

        '-----------------------------------------------------------------------------
        ' Gets Selected Segment ,Market ,Exchange ,Order Type
        ' Selected Segment ,Market ,Exchange ,Order Type STORED IN HASHTABLE
        ' Hashtable  key contains Exchange ,Market ,Segment ,orderType
        ' Value is appended with Exchange ,Market ,Segment ,orderType with comma separated
        ' {e.g exh,mkt,seg,ordertype}
        '-----------------------------------------------------------------------------
        Dim strExch As String = ""
        Dim strOrdType As String = ""
        Dim i As Integer

        ' Every item contributes a value whether it is selected or not. An item matching neither
        ' name repeats the previous value, or adds "" if it is the first.
        For i = 0 To plbxOrderType.Items.Count - 1
            If CStr(plbxOrderType.GetItemText(plbxOrderType.Items(i))).ToUpper = General.ORDER_TYPE_INTRADAY.ToUpper Then
                strOrdType = General.ORDER_TYPE_INTRADAY_VALUE
            End If
            If CStr(plbxOrderType.GetItemText(plbxOrderType.Items(i))).ToUpper = General.ORDER_TYPE_DELIVERY.ToUpper Then
                strOrdType = General.ORDER_TYPE_DELIVERY_VALUE
            End If

            ' No comma follows the last item, and an empty list returns "". Example: items
            ' Intraday and Delivery give their two values joined by one comma.
            If i = plbxOrderType.Items.Count - 1 Then
                strExch = strExch & strOrdType
            Else
                strExch = strExch & strOrdType & ","
            End If
        Next
        Return strExch
    End Function

    ''' <summary>
    ''' SetOrderType() method used to set Order types into multiselect listbox
    ''' having order types (IOC,DAY,G-T-D) and (ADD,Modify,Cancel)
    ''' </summary>
    ''' <param name="pstrOrderTypeId"> Order Types as comma separated values</param>
    ''' <param name="plbxOrderType">Order Types Listbox</param>
    ''' <remarks></remarks>
    Public Sub SetOrderType(ByVal pstrOrderTypeId As String, ByRef plbxOrderType As ListBox)

        '----------------------------------------------------------------------------------
        ' Sets Selected Segment ,Market ,Exchange ,Order Type
        ' Selected Segment ,Market ,Exchange ,Order Type are comma separated values
        '----------------------------------------------------------------------------------

        Dim strIds() As String
        Dim i As Integer

        If pstrOrderTypeId Is Nothing Then
            Exit Sub
        End If

        strIds = pstrOrderTypeId.Split(CChar(","))

        For i = 0 To strIds.Length - 1

            If strIds(i).Trim = General.ORDER_TYPE_INTRADAY_VALUE Then

                ' Items are only selected here, never deselected. Indices 0 and 1 assume the order
                ' from FillOrderType and throw if the list holds fewer items.
                plbxOrderType.SetSelected(0, True)
            End If

            If strIds(i).Trim = General.ORDER_TYPE_DELIVERY_VALUE Then

                plbxOrderType.SetSelected(1, True)
            End If

        Next

    End Sub

    ''' <summary>
    ''' SetDateControlValue() method used to 
    ''' check whether date value is before the Min Date(System Date)format 
    ''' than set with that value else set dummy date.
    ''' </summary>
    ''' <param name="pdtpControl">Date Picker</param>
    ''' <param name="pstrData">value from database</param>
    ''' <remarks></remarks>
    Public Sub SetDateControlValue(ByRef pdtpControl As DateTimePicker, ByVal pstrData As String)

        ' Blank or unparsable text unchecks the picker and leaves Value unchanged.
        If pstrData Is Nothing _
            OrElse pstrData.Trim = "" Then
            pdtpControl.Checked = False
            Exit Sub
        End If

        If Not IsDate(pstrData.Trim) Then
            'proper date is not comming so uncheck the control
            pdtpControl.Checked = False
            Exit Sub
        End If

        ' A valid date sets Value but leaves Checked as it was. A date outside the picker's
        ' MinDate to MaxDate range throws ArgumentOutOfRangeException.
        pdtpControl.Value = CDate(pstrData)
    End Sub

    ''' <summary>
    ''' SetCheckControlValue() method used to 
    ''' Get the value from database and set checkbox control
    ''' </summary>
    ''' <param name="pchkControl">CheckBox Control</param>
    ''' <param name="pstrData">Data is comming from database</param>
    ''' <remarks></remarks>
    Public Sub SetCheckControlValue(ByRef pchkControl As CheckBox, ByVal pstrData As String)

        If pstrData Is Nothing Then
            pchkControl.Checked = False
        Else
            ' Only "1" after trimming checks the box; every other value, and Nothing, unchecks it.
            If (pstrData.Trim = "1") Then
                pchkControl.Checked = True
            Else
                pchkControl.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' FillMarginType() method is used to Fill the Margin types in the Combo Box
    ''' </summary>
    ''' <param name="pcboMarginType">Margin Type ComboBox</param>
    ''' <remarks></remarks>
    Public Sub FillMarginType(ByRef pcboMarginType As ComboBox)
        '----------------------------------------------------------------------
        'Fill the Data Into Margin type combobox(BOARD LOT AMT,SINGLE SECURITY,
        'PERCENTAGE
        '----------------------------------------------------------------------
        'Fill Margin Type with blank option follwing sequence is imp.

        pcboMarginType.Items.Add("")
        ' The blank entry at index 0 stands for no margin type, and GetMarginTypeId maps it to
        ' "-1". Items are not cleared first, so calling this twice duplicates them.
        pcboMarginType.Items.Add(General.MARGIN_TYPE_BOARDLOTAMT)
        pcboMarginType.Items.Add(General.MARGIN_TYPE_SINGLESECURITY)
        pcboMarginType.Items.Add(General.MARGIN_TYPE_PERCENTAGE)

    End Sub

    ''' <summary>
    ''' GetMarginTypeId() method is used to get the Margin Type Id for text in the Margin Type Combobox
    ''' </summary>
    ''' <param name="pcboMarginType">Margin Type Combobox</param>
    ''' <returns> It returns the Margin Type Id for the Margin Type</returns>
    ''' <remarks>If No Value is Matching then it returns -1</remarks>
    Public Function GetMarginTypeId(ByRef pcboMarginType As ComboBox) As String

        '---------------------------------------------------------------------
        'Gets Integer value for  Text(margin type combobox selected item) 
        '---------------------------------------------------------------------
        Dim strMarginName As String

        ' The text is upper-cased and compared with the constants as they stand, so a constant
        ' with lower-case letters can never match.
        strMarginName = pcboMarginType.Text.ToUpper

        If strMarginName = General.MARGIN_TYPE_BOARDLOTAMT Then
            Return General.MARGIN_TYPE_BOARDLOTAMT_VALUE
        ElseIf strMarginName = General.MARGIN_TYPE_SINGLESECURITY Then
            Return General.MARGIN_TYPE_SINGLESECURITY_VALUE
        ElseIf strMarginName = General.MARGIN_TYPE_PERCENTAGE Then
            Return General.MARGIN_TYPE_PERCENTAGE_VALUE
        Else
            Return "-1"
        End If

    End Function

    ''' <summary>
    ''' SetMarginTypeId() method is used to set the Text in Margin Type Combo Box for given value in database.
    ''' </summary>
    ''' <param name="pcboMarginType">Margin Type Combobox</param>
    ''' <param name="pstrValue">Margin Type Id from the database</param>
    ''' <remarks></remarks>
    Public Sub SetMarginTypeId(ByRef pcboMarginType As ComboBox, ByVal pstrValue As String)

        '-----------------------------------------------------------------------------------------------
        'Sets Text(margin type combobox selected item) for margin Type value from the database 
        '-----------------------------------------------------------------------------------------------
        Dim strName As String

        ' An unknown value gives blank text. Names are written upper-cased so they round-trip
        ' through GetMarginTypeId.
        Select Case pstrValue
            Case General.MARGIN_TYPE_BOARDLOTAMT_VALUE
                strName = General.MARGIN_TYPE_BOARDLOTAMT.ToUpper
            Case General.MARGIN_TYPE_SINGLESECURITY_VALUE
                strName = General.MARGIN_TYPE_SINGLESECURITY.ToUpper
            Case General.MARGIN_TYPE_PERCENTAGE_VALUE
                strName = General.MARGIN_TYPE_PERCENTAGE.ToUpper
            Case Else
                strName = ""
        End Select
        pcboMarginType.Text = strName
    End Sub

End Module
