' Forms part of the MDI parent's logic for key mapping, menu handlers and status bar drawing.
' LoadKeyMappingsFromDB builds the shared key map controller. Both CallKeyMappedFunction overloads
' then turn a key press into a configured function text such as "Form.Method(Param,...)", split it
' into form, method and parameter names, and resolve parameter values through GetValue on the
' target form. They then call the method by reflection on a resolved form object. The other
' members open child forms guarded by IsFormAlreadyOpen, close market watch windows by id, and
' owner-draw the status bar panels.
Imports Constants.KeyConstants
Imports Constants.General
Imports KeyMaps
Imports System.Drawing
Imports GUI
Imports System.Windows.Forms
Imports Utilities
Imports Constants
Imports MyColorConfiguration
Imports System.Reflection

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

#Region "Declarations"
#End Region

#Region "Download Payment Release"
    ''' <summary>
    ''' Opens the payment release download screen at most once: IsFormAlreadyOpen ends the call when
    ''' a form of that type is already open. The wait cursor covers only construction and Show.
    ''' </summary>
    Private Sub OpenDownloadPaymentRelease(ByVal pobjEvent As KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmDownloadPaymentRelease), True, False, False) Then Exit Sub
        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        Dim children = New frmDownloadPaymentRelease()
        ' The new form is hosted inside the MDI area only when gblnMDIChild is set; otherwise it
        ' is shown as a free-standing window. Every Open method in this file follows the same
        ' pattern.
        If gblnMDIChild Then children.MdiParent = Me
        children.Show()
        Me.Cursor = Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Menu handlers pass Nothing for the key event because no key press is involved when the item
    ''' is clicked.
    ''' </summary>
    Private Sub mntBankAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntBankAccount.Click
        OpenBankAccountNumber(Nothing)
    End Sub


    Private Sub mntDPAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntDPAccount.Click
        OpenDPAccountNumber(Nothing)
    End Sub

    Private Sub mntDownloadDPRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntDownloadDPRelease.Click
        OpenDownloadDPRelease(Nothing)
    End Sub

    Private Sub mntDownloadPaymentRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntDownloadPaymentRelease.Click
        OpenDownloadPaymentRelease(Nothing)
    End Sub
#End Region

#Region "Key Mapping Functions"
    ''' <summary>
    ''' Rebuilds the global key map controller for the logged-in user and publishes its form lookup
    ''' tables to cmpForm's shared fields, so every cmpForm sees the same mappings. Failures are
    ''' reported to the user in a message box rather than thrown.
    ''' </summary>
    Private Shared Sub LoadKeyMappingsFromDB()
        Try
            ' The previous controller's databases are closed before the reference is replaced, so
            ' a reload does not leave the old controller's connections open.
            If Not gobjKeyMapController Is Nothing Then
                gobjKeyMapController.CloseAllDatabases()
            End If
            gobjKeyMapController = New KeyMapController(gobjUtilityLoginDetails.UserId)
            'Update the static variable of cmpForm Class with hashtable 
            cmpForm.FormsHash = gobjKeyMapController.FormHash
            ' Both hashtables are assigned before the mapping collection is checked, so cmpForm
            ' gets the tables even when the warning below is shown.
            cmpForm.FormColumnHash = gobjKeyMapController.FormColumnHash
            ' A Nothing collection makes both CallKeyMappedFunction overloads return False for
            ' every key, so the user is warned here.
            If (gobjKeyMapController.FormKeyMappingCollection Is Nothing) Then
                MessageBox.Show("Key mapping is not properly loaded.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the argument array for a reflected call from the parameter names parsed out of the
    ''' mapped function text. It returns Nothing when there is no form, no name array, or an empty
    ''' one. Otherwise the array has one slot per name, in the same order.
    ''' </summary>
    Private Shared Function GetParameterValues(ByRef pobjFormObject As IBaseForm, ByVal pstrParameterNames() As String) As Object()
        Dim objParameterValues As Object()
        objParameterValues = Nothing

        If pobjFormObject Is Nothing Then Return objParameterValues
        If pstrParameterNames Is Nothing Then Return objParameterValues
        If pstrParameterNames.Length <= 0 Then Return objParameterValues

        Dim i As Int32
        Dim objValue As Object
        ' For example, the names {"IBaseForm","TOKEN"} give a two-element array: slot 0 holds the
        ' form itself and slot 1 holds whatever the form's GetValue("TOKEN") returns.
        objParameterValues = New Object(pstrParameterNames.Length - 1) {}

        For i = 0 To pstrParameterNames.Length - 1
            objValue = Nothing
            ' The literal name IBaseForm, matched without regard to case or surrounding spaces,
            ' passes the form object itself as the argument. Any other name is resolved by the
            ' form's own GetValue.
            If pstrParameterNames(i).Trim.ToUpper = "IBaseForm".ToUpper Then
                objParameterValues(i) = pobjFormObject
            Else
                objValue = pobjFormObject.GetValue(pstrParameterNames(i))
                objParameterValues(i) = objValue
            End If
        Next
        GetParameterValues = objParameterValues
    End Function

    ''' <summary>
    ''' Tests interface support by name only. GetInterface looks the interface up by its simple
    ''' name, and the name comparison below ignores case. Callers check the object for Nothing first
    ''' because GetType is called on it unconditionally.
    ''' </summary>
    Private Shared Function DoesObjectImplementInterface(ByVal pobjObject As Object, ByVal pInterface As Type) As Boolean
        Dim objInterfaces As Type
        objInterfaces = pobjObject.GetType.GetInterface(pInterface.Name)
        If objInterfaces Is Nothing Then
            Return False
        End If
        If objInterfaces.Name.ToUpper = pInterface.Name.ToUpper Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Runs the function mapped to a key for a given form, falling back to the MDI parent's own
    ''' mapping when that form has none. It returns True only when the direct or master-child
    ''' dispatch completes. Every exception is logged and ends in False.
    ''' </summary>
    Public Function CallKeyMappedFunction(ByRef e As KeyEventArgs, ByRef pobjFrm As cmpForm) As Boolean
        ' Set only when a form was passed but has no mapping of its own for this key. In that
        ' case, a mapping that names no resolvable form runs on the MDI parent instead of on the
        ' passed form.
        Dim blnUpdateDefaultVal As Boolean = False
        Try
            If Not gobjKeyMapController.FormKeyMappingCollection Is Nothing Then
                Dim objFormKeyMapping As FormKeyMapping                 ' The object which contains information about the key used for the function call
                Dim structFuncInfo As FuncInfo = New FuncInfo           ' Structure which contains information about the function call

                ' A passed form becomes both the target of the call and the source of parameter
                ' values. Its Name property, not its type, is the key used to look up the mapping.
                If Not pobjFrm Is Nothing AndAlso DoesObjectImplementInterface(pobjFrm, GetType(IBaseForm)) Then
                    structFuncInfo.ClassObject = pobjFrm
                    structFuncInfo.TargetObject = pobjFrm
                    structFuncInfo.ClassName = pobjFrm.Name
                    objFormKeyMapping = Nothing
                    ' The lookup is keyed by the form name plus the full KeyData, so modifiers
                    ' count: Ctrl+F2 and F2 are different mappings.
                    objFormKeyMapping = gobjKeyMapController.GetFormKeyCombination(structFuncInfo.ClassName, e.KeyData)
                    If objFormKeyMapping Is Nothing Then
                        blnUpdateDefaultVal = True
                    End If
                End If

                ' Also reached when pobjFrm is Nothing, because the local mapping starts as
                ' Nothing. Here the MDI parent replaces the form as class object, target and
                ' lookup name.
                If objFormKeyMapping Is Nothing Then
                    structFuncInfo.ClassObject = Me
                    structFuncInfo.TargetObject = Me
                    structFuncInfo.ClassName = Me.Name
                    objFormKeyMapping = gobjKeyMapController.GetFormKeyCombination(structFuncInfo.ClassName, e.KeyData)
                End If

                If Not objFormKeyMapping Is Nothing Then

                    'Now if the MDI form is using Dynamic menus, then the corresponding menu item should also be enabled
                    'Here checking whether the menu item has been made disabled or not
                    'If yes then the event handling for that menu item will not take place
                    Dim strTempFuncName As String
                    ' With dynamic menus, a key is honoured only if the menu item bound to the
                    ' same MenuID is visible, and a hidden item suppresses the key with False. A
                    ' MenuID that is not in the menu collection does not block the call.
                    If mblnDynamicmenu Then
                        If mobjMenuCollection.Contains(objFormKeyMapping.MenuID) Then
                            If CType(mobjMenuCollection.Item(objFormKeyMapping.MenuID), System.Windows.Forms.MenuItem).Visible Then
                                strTempFuncName = gobjKeyMapController.ActionMasterCollection.ActionMaster(objFormKeyMapping.ActionCode).FunctionName.ToString
                            Else
                                Return False
                            End If
                        Else
                            strTempFuncName = gobjKeyMapController.ActionMasterCollection.ActionMaster(objFormKeyMapping.ActionCode).FunctionName.ToString
                        End If
                    Else
                        strTempFuncName = gobjKeyMapController.ActionMasterCollection.ActionMaster(objFormKeyMapping.ActionCode).FunctionName.ToString
                    End If

                    ' The function text has the form [FormName.]Method(Param1,Param2) and all
                    ' spaces are removed first. For example, "FormA.DoWork(IBaseForm, TOKEN)"
                    ' becomes "FormA.DoWork(IBaseForm,TOKEN)", which gives form FormA and method
                    ' DoWork.
                    strTempFuncName = strTempFuncName.Replace(" ", "")
                    ' A dot after position 0 marks a qualified name. The part before the first dot
                    ' is the form name, and the method name is the text after it up to the first
                    ' opening parenthesis. Without a dot, the whole text before "(" is the method
                    ' name.
                    If strTempFuncName.IndexOf(".") > 0 Then
                        If strTempFuncName.Substring(0, strTempFuncName.IndexOf(".")).Trim().Length > 0 Then
                            Dim temp() As String
                            temp = strTempFuncName.Split(CChar("."))
                            If temp.Length >= 1 Then structFuncInfo.FormNameForInvoke = temp(0)
                            If temp.Length >= 2 Then structFuncInfo.FunctionName = temp(1).Trim().Substring(0, temp(1).Trim.IndexOf("("))
                        End If
                    Else
                        structFuncInfo.FunctionName = strTempFuncName.Substring(0, strTempFuncName.IndexOf("("))
                    End If
                    ' Takes the text between the first "(" and the first ")" and splits it on
                    ' commas. "DoWork(IBaseForm,TOKEN)" yields {"IBaseForm","TOKEN"}, while
                    ' "DoWork()" yields one empty name, so one value slot is still produced.
                    structFuncInfo.ParameterNames = strTempFuncName.Substring(strTempFuncName.IndexOf("(", 0) + 1, strTempFuncName.IndexOf(")", 0) - (strTempFuncName.IndexOf("(", 0) + 1)).Split(CChar(","))
                    ' Values always come from TargetObject, which may differ from the object the
                    ' method is finally invoked on when the mapping names another form.
                    structFuncInfo.ParameterValues = GetParameterValues(structFuncInfo.TargetObject, structFuncInfo.ParameterNames)

                    ' When a form name is given, it is resolved in this order: the MDI parent
                    ' itself by case-insensitive name, then an open MDI child, then the popup
                    ' window collection, and finally GetFormFromString.
                    If Not structFuncInfo.FormNameForInvoke Is Nothing AndAlso structFuncInfo.FormNameForInvoke.Trim.Length > 0 Then
                        Dim objFrm As Object
                        If structFuncInfo.FormNameForInvoke.Trim.ToUpper = Me.Name.ToUpper Then
                            objFrm = Me
                        Else
                            objFrm = GetFormFromMdiChildrensByName(structFuncInfo.FormNameForInvoke)
                            If objFrm Is Nothing Then
                                If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.Count > 0 Then
                                    objFrm = gfrmPopupWinColl(structFuncInfo.FormNameForInvoke)
                                End If
                            End If
                        End If
                        If objFrm Is Nothing Then
                            objFrm = GetFormFromString(structFuncInfo.FormNameForInvoke)
                            If Not objFrm Is Nothing Then
                                ' A form obtained from GetFormFromString is shown here only when
                                ' it has a multi-form owner and is not already registered in
                                ' gfrmMstrChilds under this name.
                                If Not CType(objFrm, cmpForm).SetMultiFrmOnwer Is Nothing AndAlso Not gfrmMstrChilds Is Nothing AndAlso Not gfrmMstrChilds.ContainsKey(structFuncInfo.FormNameForInvoke) Then
                                    CType(objFrm, Form).Show()
                                End If
                            End If
                        End If
                        If Not objFrm Is Nothing Then
                            structFuncInfo.ClassObject = objFrm
                        Else
                            ' When no form could be resolved, the class object keeps its earlier
                            ' value unless the fallback flag redirects the call to the MDI parent.
                            If blnUpdateDefaultVal = True Then structFuncInfo.ClassObject = Me
                        End If
                    Else
                        If blnUpdateDefaultVal = True Then structFuncInfo.ClassObject = Me
                    End If

                    Dim intBinding As BindingFlags
                    ' DeclaredOnly limits the search to members declared on the runtime type
                    ' itself, not inherited ones. Public, NonPublic, Instance and Static let
                    ' private and shared methods be invoked as well.
                    intBinding = CType(BindingFlags.DeclaredOnly Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.InvokeMethod, BindingFlags)
                    Try
                        ' With no form named in the mapping, the passed form's own name is used.
                        ' This lets the master-child check below find it in gfrmMstrChilds.
                        If structFuncInfo.FormNameForInvoke Is Nothing AndAlso Not pobjFrm Is Nothing Then
                            structFuncInfo.FormNameForInvoke = CType(pobjFrm, Form).Name
                        End If

                        ' Forms that have a multi-form owner and are registered in gfrmMstrChilds
                        ' under this name are dispatched through frmMasters.CallMethodFromKeyMap.
                        ' Every other case is shown and invoked directly by reflection below.
                        If Not structFuncInfo.FormNameForInvoke Is Nothing AndAlso Not pobjFrm Is Nothing AndAlso Not pobjFrm.SetMultiFrmOnwer Is Nothing AndAlso Not gfrmMstrChilds Is Nothing AndAlso gfrmMstrChilds.ContainsKey(structFuncInfo.FormNameForInvoke.ToString) Then
                            frmMasters.CallMethodFromKeyMap(structFuncInfo.ClassObject, structFuncInfo.FormNameForInvoke.ToString, structFuncInfo.ClassObject.GetType, structFuncInfo.FunctionName, intBinding, structFuncInfo.ParameterValues)
                        Else
                            ' The target is shown before the invoke, so a form created during
                            ' resolution is visible when the mapped method runs.
                            CType(structFuncInfo.ClassObject, Form).Show()
                            structFuncInfo.ClassObject.GetType.InvokeMember(structFuncInfo.FunctionName,
                                                                              intBinding,
                                                                            Nothing,
                                                                            structFuncInfo.ClassObject,
                                                                            structFuncInfo.ParameterValues)

                            'check code to avoid the tabpage addition if the form is a popupwin
                            If CType(structFuncInfo.ClassObject, Form).Handle.GetHashCode() <> Me.Handle.GetHashCode() Then
                                ' A tab page is added only when the key came from a multi-leg
                                ' market watch and the invoked form reports IS_MWLinked. Comparing
                                ' window handles excludes calls that ran on the MDI parent itself.
                                If Not pobjFrm Is Nothing AndAlso TypeOf pobjFrm Is frmMultiLegMW AndAlso CType(structFuncInfo.ClassObject, cmpForm).IS_MWLinked Then
                                    AddTabPage(structFuncInfo.ClassObject, True) 'Tab page need to be added if the object is not a popup
                                End If
                            End If
                        End If
                        Return True
                    Catch exMissingMethod As System.MissingMethodException
                        Debug.Write("Error while calling the InvokeMember : " & exMissingMethod.Message)
                        ' If the method is not declared on the resolved form, the same name and
                        ' arguments are tried on the MDI parent. The function then still falls
                        ' through to return False.
                        Me.GetType.InvokeMember(structFuncInfo.FunctionName, _
                                                intBinding, _
                                                Nothing, _
                                                Me, _
                                                structFuncInfo.ParameterValues)
                    End Try
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in CallKeyMappedFunction : " & ex.Message)
        End Try
        ' Reached when no mapping exists, when the mapping collection is Nothing, after the
        ' MissingMethod fallback, or after any logged exception.
        Return False
    End Function

    ''' <summary>
    ''' Variant driven by the active MDI child. Unlike the two-argument overload, when the child has
    ''' no mapping the MDI mapping is used but TargetObject stays the child, so parameter values are
    ''' read from the child.
    ''' </summary>
    Public Function CallKeyMappedFunction(ByRef e As KeyEventArgs) As Boolean
        ' blnFormDisplayFlag records that the target was created and shown through
        ' GetFormFromString during this call. Such a form gets no tab page at the end.
        Dim blnUpdateDefaultVal As Boolean = False
        Dim blnFormDisplayFlag As Boolean
        Dim strTempFuncName As String
        Try
            If Not gobjKeyMapController Is Nothing Then
                If Not gobjKeyMapController.FormKeyMappingCollection Is Nothing Then
                    Dim objFormKeyMapping As FormKeyMapping                 ' The object which contains information about the key used for the function call
                    Dim structFuncInfo As FuncInfo = New FuncInfo           ' Structure which contains information about the function call

                    ' The active MDI child, not a passed form, drives the lookup. With no active
                    ' child, or one that fails the interface test, only the MDI parent's mapping
                    ' is consulted.
                    If Not Me.ActiveMdiChild Is Nothing AndAlso DoesObjectImplementInterface(ActiveMdiChild, GetType(IBaseForm)) Then
                        structFuncInfo.ClassObject = CType(Me.ActiveMdiChild, IBaseForm)
                        structFuncInfo.TargetObject = CType(Me.ActiveMdiChild, IBaseForm)
                        structFuncInfo.ClassName = Me.ActiveMdiChild.Name
                        objFormKeyMapping = Nothing
                        objFormKeyMapping = gobjKeyMapController.GetFormKeyCombination(structFuncInfo.ClassName, e.KeyData)
                        ' The child keeps its role as class object and target while the MDI name
                        ' is used for the second lookup. The fallback flag can later move the
                        ' invoke to the MDI parent.
                        If objFormKeyMapping Is Nothing Then
                            blnUpdateDefaultVal = True
                            structFuncInfo.ClassName = Me.Name
                            objFormKeyMapping = gobjKeyMapController.GetFormKeyCombination(structFuncInfo.ClassName, e.KeyData)
                        End If
                    Else
                        structFuncInfo.ClassObject = Me
                        structFuncInfo.TargetObject = Me
                        structFuncInfo.ClassName = Me.Name
                        objFormKeyMapping = gobjKeyMapController.GetFormKeyCombination(structFuncInfo.ClassName, e.KeyData)
                    End If

                    ' Menu gating and name parsing match the two-argument overload. Hidden
                    ' dynamic-menu items return False, and the text is stripped of spaces before
                    ' splitting.
                    If Not objFormKeyMapping Is Nothing Then
                        If mblnDynamicmenu Then
                            If mobjMenuCollection.Contains(objFormKeyMapping.MenuID) Then
                                If CType(mobjMenuCollection.Item(objFormKeyMapping.MenuID), System.Windows.Forms.MenuItem).Visible Then
                                    strTempFuncName = gobjKeyMapController.ActionMasterCollection.ActionMaster(objFormKeyMapping.ActionCode).FunctionName.ToString
                                Else
                                    Return False
                                End If
                            Else
                                strTempFuncName = gobjKeyMapController.ActionMasterCollection.ActionMaster(objFormKeyMapping.ActionCode).FunctionName.ToString
                            End If
                        Else
                            strTempFuncName = gobjKeyMapController.ActionMasterCollection.ActionMaster(objFormKeyMapping.ActionCode).FunctionName.ToString
                        End If
                        strTempFuncName = strTempFuncName.Replace(" ", "")

                        ' Unlike the other overload, a qualified name with a blank form part takes
                        ' the unqualified branch. There the method name is everything before the
                        ' first "(".
                        If strTempFuncName.IndexOf(".") > 0 AndAlso strTempFuncName.Substring(0, strTempFuncName.IndexOf(".")).Trim().Length > 0 Then
                            Dim temp() As String
                            temp = strTempFuncName.Split(CChar("."))
                            If temp.Length >= 1 Then structFuncInfo.FormNameForInvoke = temp(0)
                            If temp.Length >= 2 Then structFuncInfo.FunctionName = temp(1).Trim().Substring(0, temp(1).Trim.IndexOf("("))
                        Else
                            structFuncInfo.FunctionName = strTempFuncName.Substring(0, strTempFuncName.IndexOf("("))
                        End If

                        structFuncInfo.ParameterNames = strTempFuncName.Substring(strTempFuncName.IndexOf("(", 0) + 1, strTempFuncName.IndexOf(")", 0) - (strTempFuncName.IndexOf("(", 0) + 1)).Split(CChar(","))
                        structFuncInfo.ParameterValues = GetParameterValues(structFuncInfo.TargetObject, structFuncInfo.ParameterNames)

                        If Not structFuncInfo.FormNameForInvoke Is Nothing AndAlso structFuncInfo.FormNameForInvoke.Trim.Length > 0 Then
                            Dim objFrm As Object
                            If structFuncInfo.FormNameForInvoke.Trim.ToUpper = Me.Name.ToUpper Then
                                objFrm = Me
                            Else
                                objFrm = GetFormFromMdiChildrensByName(structFuncInfo.FormNameForInvoke)
                                If objFrm Is Nothing Then
                                    If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.Count > 0 Then
                                        objFrm = gfrmPopupWinColl(structFuncInfo.FormNameForInvoke)
                                    End If
                                End If
                            End If

                            ' Here any form returned by GetFormFromString is shown, with no owner
                            ' or gfrmMstrChilds check. Errors from Show are swallowed, so
                            ' resolution still continues with that object.
                            If objFrm Is Nothing Then
                                objFrm = GetFormFromString(structFuncInfo.FormNameForInvoke)
                                Try
                                    If Not objFrm Is Nothing Then
                                        blnFormDisplayFlag = True
                                        CType(objFrm, Form).Show()
                                    End If
                                Catch ex As Exception
                                End Try
                            End If

                            ' A resolved form always becomes the class object. Otherwise the MDI
                            ' parent is used only when the child had no mapping of its own.
                            If Not objFrm Is Nothing Then
                                structFuncInfo.ClassObject = objFrm
                            Else
                                If blnUpdateDefaultVal = True Then structFuncInfo.ClassObject = Me
                            End If
                        Else
                            If blnUpdateDefaultVal = True Then structFuncInfo.ClassObject = Me
                        End If

                        ' The flags are held as an Int32 and converted back to BindingFlags at
                        ' each call. They are the same combination the other overload uses.
                        Dim intBinding As Int32
                        intBinding = BindingFlags.DeclaredOnly Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.InvokeMethod
                        Try
                            ' Pending window messages are processed before the target is shown and
                            ' the method is invoked.
                            ForceDoEvent()
                            CType(structFuncInfo.ClassObject, Form).Show()
                            structFuncInfo.ClassObject.GetType.InvokeMember(structFuncInfo.FunctionName, _
                                                                          CType(intBinding, BindingFlags), _
                                                                        Nothing, _
                                                                        structFuncInfo.ClassObject, _
                                                                        structFuncInfo.ParameterValues)

                            ' A tab page is added only for a target window other than the MDI
                            ' parent that was already open before this call, not one newly shown
                            ' through GetFormFromString.
                            If CType(structFuncInfo.ClassObject, Form).Handle.GetHashCode() <> Me.Handle.GetHashCode() Then
                                If blnFormDisplayFlag = False Then
                                    AddTabPage(CType(structFuncInfo.ClassObject, cmpForm), True) 'Tab page need to be added if the object is not a popup
                                End If
                            End If
                            Return True
                        Catch exMissingMethod As System.MissingMethodException
                            Debug.Write("Error while calling the InvokeMember : " & exMissingMethod.Message)
                            ' Same fallback as the other overload: the method is retried on the
                            ' MDI parent, and the result is still False.
                            Me.GetType.InvokeMember(structFuncInfo.FunctionName, _
                                                    CType(intBinding, BindingFlags), _
                                                    Nothing, _
                                                    Me, _
                                                    structFuncInfo.ParameterValues)
                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in CallKeyMappedFunction : " & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Supplies parameter values when the MDI parent is the target of a key-mapped call. Names are
    ''' matched after trimming and upper-casing, and any name not listed returns Nothing.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Select Case pstrName.Trim.ToUpper
            Case "DEFAULTEXCHANGE".Trim.ToUpper
                Return gstrDefaultExchange
            ' Exchange and token depend on the current segment. The equity segment uses the CM
            ' exchange and CM token, and any other segment uses the FNO ones.
            Case KeyMapConstants.EXCHANGE.Trim.ToUpper
                If gintCurrentSegment = MKT_EQUITY_VALUE Then
                    Return gobjUtilityEMS.GetExchangeId(gstrCMExchange)
                Else
                    Return gobjUtilityEMS.GetExchangeId(gstrFNOExchange)
                End If
            Case KeyMapConstants.TOKEN.Trim.ToUpper
                If gintCurrentSegment = MKT_EQUITY_VALUE Then
                    Return glngCMToken
                Else
                    Return glngFNOToken
                End If
            Case KeyMapConstants.MARKET.Trim.ToUpper
                Return gintCurrentSegment
            Case Else
                Return Nothing
        End Select
    End Function

#End Region

#Region "Bulk Order Upload"
    Private Sub mntUploadBulkOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntUploadBulkOrder.Click
        OpenUploadBulkOrders(Nothing)
    End Sub
    ''' <summary>
    ''' Same single-instance pattern as the other Open methods but without the wait cursor.
    ''' </summary>
    Private Sub OpenUploadBulkOrders(ByVal pobjEvent As KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmUploadBulkOrders), True, False, False) Then Exit Sub
        Dim children = New frmUploadBulkOrders()
        If gblnMDIChild Then children.MdiParent = Me
        children.Show()
    End Sub
#End Region

#Region "Remove Marketwatch"
    ''' <summary>
    ''' Closes the first live market watch whose MarketWatchId matches. Also registered as the
    ''' MarketWatchDeleted handler in OpenDownloadServerMW.
    ''' </summary>
    Public Sub DeleteMarketWatch(ByVal pintMarketWatchId As Int32)
        Dim objMW As frmMultiLegMW

        ' Slots that are Nothing or hold disposed forms are skipped. Only the first match is
        ' closed because the loop exits after it.
        For i As Int32 = 0 To gfrmMarketWatch.Length - 1
            If Not gfrmMarketWatch(i) Is Nothing Then
                If Not CType(gfrmMarketWatch(i), Control).IsDisposed Then
                    If gfrmMarketWatch(i).MarketWatchId = pintMarketWatchId Then
                        objMW = gfrmMarketWatch(i)
                        ' The array slot is cleared before Close, so the closed window can no
                        ' longer be found in gfrmMarketWatch.
                        gfrmMarketWatch(i) = Nothing
                        objMW.Close()
                        objMW = Nothing
                        Exit For
                    End If
                End If
            End If
        Next

    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Shared property, so one color collection serves every frmMDI instance.
    ''' </summary>
    Public Shared Property InheritedListColorInfoHash() As ColorInfoCollection
        Get
            Return mobjInheritedListColorHash
        End Get
        Set(ByVal Value As ColorInfoCollection)
            mobjInheritedListColorHash = Value
        End Set
    End Property
#End Region

#Region "Minimize"
    Private Sub mnuMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMinimize.Click
        MinimizeMdiParent(Nothing)
    End Sub
#End Region

#Region "Status Bar Specific functionality"
    ''' <summary>
    ''' Owner-draws the status bar panels. The text rectangle is the panel bounds moved down 4
    ''' pixels, and any drawing error is only logged.
    ''' </summary>
    Private Sub sbarStatus_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles sbarStatus.DrawItem
        Try
            Dim grfx As Graphics = sbdevent.Graphics
            Dim rctf As New RectangleF(sbdevent.Bounds.X, sbdevent.Bounds.Y + 4, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            If sbdevent.Panel Is sbpUserDetail Then
                Using objFont As New System.Drawing.Font(sbarStatus.Font, FontStyle.Bold), objBrush As New System.Drawing.SolidBrush(sbarStatus.ForeColor)
                    grfx.DrawString(sbpUserDetail.Text, objFont, objBrush, rctf)
                End Using
            ElseIf sbdevent.Panel Is spbSebiRegNo Then
                Using objFont As New System.Drawing.Font(sbarStatus.Font, FontStyle.Bold), objBrush As New System.Drawing.SolidBrush(sbarStatus.ForeColor)
                    grfx.DrawString(spbSebiRegNo.Text, objFont, objBrush, rctf)
                End Using
            ElseIf sbdevent.Panel Is sbpBSETime Then
                ' The time panel is custom-drawn only when default styling is off. Its colors are
                ' stored as strings holding ARGB integers, converted with CInt.
                If Not gblnTimeInStatusBarDefault Then
                    ' The bold time font is created once and cached in mobjTimeFont for later
                    ' repaints, unlike the other panels' fonts, which are disposed after each
                    ' draw.
                    If mobjTimeFont Is Nothing Then
                        mobjTimeFont = New Font(sbarStatus.Font, FontStyle.Bold)
                    End If
                    If Not gstrTimeInStatusBarBackColor Is Nothing AndAlso gstrTimeInStatusBarBackColor.Trim.Length > 0 Then
                        ' The background is painted only when a back color string is set; the fore
                        ' color string is used in every case.
                        Using objPen As New Pen(Color.FromArgb(CInt(gstrTimeInStatusBarBackColor))), objBackBrush As New SolidBrush(Color.FromArgb(CInt(gstrTimeInStatusBarBackColor)))
                            grfx.DrawRectangle(objPen, sbdevent.Bounds)
                            sbdevent.Graphics.FillRectangle(objBackBrush, sbdevent.Bounds)
                        End Using
                    End If
                    Using objBrush As New System.Drawing.SolidBrush(Color.FromArgb(CInt(gstrTimeInStatusBarForeColor)))
                        grfx.DrawString(sbpBSETime.Text, mobjTimeFont, objBrush, rctf)
                    End Using
                End If
            ElseIf sbdevent.Panel Is sbpHeartBeat Then
                ' Heartbeat and broadcast panels are green for ON and red for OFF, ignoring case
                ' and spaces. Any other text gets no fill but is still drawn in white.
                If UCase(sbpHeartBeat.Text.Trim) = "ON" Then
                    sbdevent.Graphics.FillRectangle(Brushes.Green, sbdevent.Bounds)
                ElseIf UCase(sbpHeartBeat.Text.Trim) = "OFF" Then
                    sbdevent.Graphics.FillRectangle(Brushes.Red, sbdevent.Bounds)
                End If
                Using objFont As New System.Drawing.Font(sbarStatus.Font, FontStyle.Regular)
                    grfx.DrawString(sbpHeartBeat.Text, objFont, Brushes.White, rctf)
                End Using
            ElseIf sbdevent.Panel Is sbpBroadcast Then
                If UCase(sbpBroadcast.Text.Trim) = "ON" Then
                    sbdevent.Graphics.FillRectangle(Brushes.Green, sbdevent.Bounds)
                ElseIf UCase(sbpBroadcast.Text.Trim) = "OFF" Then
                    sbdevent.Graphics.FillRectangle(Brushes.Red, sbdevent.Bounds)
                End If
                Using objFont As New System.Drawing.Font(sbarStatus.Font, FontStyle.Regular)
                    grfx.DrawString(sbpBroadcast.Text, objFont, Brushes.White, rctf)
                End Using
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in sbarStatus_DrawItem : " & ex.Message)
        End Try
    End Sub
#End Region

#Region "SendMessages"

    Private Sub mntEmpSendMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntEmpSendMessages.Click
        OpenSendAdminMessages(Nothing)
    End Sub

#End Region

#Region "List User Bank Details"

    Private Sub mntListUserBankOfficeDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntListUserBankOfficeDetails.Click
        OpenListUserBankDetails(Nothing)
    End Sub

    ''' <summary>
    ''' Single-instance opener for the user bank details list, hosted in the MDI area when
    ''' gblnMDIChild is set.
    ''' </summary>
    Private Sub OpenListUserBankDetails(ByVal pobjEvent As KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmUserBankDetails), True, False, False) Then Exit Sub
        Dim children = New frmUserBankDetails()
        If gblnMDIChild Then children.MdiParent = Me
        children.Show()
    End Sub

#End Region

#Region "Add DMat Account Number"
    Private Sub mntAddDMatAccountNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddDMatAccountNumber.Click
        OpenDMat(Nothing)
    End Sub
    ''' <summary>
    ''' Single-instance opener for adding a demat account number.
    ''' </summary>
    Private Sub OpenDMat(ByVal pobjEvent As KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmAddDMatAccountNumber), True, False, False) Then Exit Sub
        Dim children = New frmAddDMatAccountNumber()
        If gblnMDIChild Then children.MdiParent = Me
        children.Show()
    End Sub
#End Region

#Region "BSE Eligible Contracts"

    Private Sub mntBSEEContracts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntBSEContracts.Click
        OpenBSEContracts(Nothing)
    End Sub
    ''' <summary>
    ''' The contract screen takes its caption from the menu item's text.
    ''' </summary>
    Private Sub OpenBSEContracts(ByVal pobjEvent As KeyEventArgs)
        If IsFormAlreadyOpen(GetType(Search.frmContractBSE), True, False, False) Then Exit Sub
        Dim children = New Search.frmContractBSE()
        children.MyText = mntBSEContracts.Text
        If gblnMDIChild Then children.MdiParent = Me
        children.Show()
    End Sub

#End Region
#Region "Download clientmaster From server"

    Private Sub mntDownloadClientMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntDownloadClientMaster.Click
        OpenDownloadClientMaster(Nothing)
    End Sub

    ''' <summary>
    ''' Opens the client master download modally, with no single-instance check, so the call blocks
    ''' until that dialog closes.
    ''' </summary>
    Public Sub OpenDownloadClientMaster(ByVal pobjEvents As KeyEventArgs)
        Dim children As New frmDownloadClientMaster()
        children.ShowDialog()
    End Sub
#End Region

#Region "Download Server MW to LDB MW"

    Private Sub mntDownloadServerMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntDownloadServerMW.Click
        OpenDownloadServerMW(Nothing)
    End Sub

    Public Sub OpenDownloadServerMW(ByVal pobjEvents As KeyEventArgs)
        ' The server-to-local market watch screen receives the current market watch count, the
        ' creatable maximum and the stock data source. Market watches it deletes are closed
        ' through DeleteMarketWatch.
        If IsFormAlreadyOpen(GetType(LDB.FrmServerMWtoLDBMW), True, False, False) Then Exit Sub
        Dim children As New LDB.FrmServerMWtoLDBMW(gintNumberOfMarketWatch, gintMaxNoOfMWsCreatable, gobjGetDataForStocks)
        AddHandler children.MarketWatchDeleted, AddressOf DeleteMarketWatch
        If gblnMDIChild Then children.MdiParent = Me
        children.Show()
    End Sub


#End Region

#Region "Charts Functionality"
    ''' <summary>
    ''' Always creates a new chart as an MDI child, with no single-instance check or gblnMDIChild
    ''' test, so each call opens another chart window.
    ''' </summary>
    Public Sub OpenCharts(ByVal pobjEvents As KeyEventArgs)
        Dim lfrmChart As New frmChart
        lfrmChart.MdiParent = Me
        lfrmChart.Show()
    End Sub
#End Region

#Region "list Spot Price"
    Private Sub mntListSpotPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntListSpotPrice.Click
        OpenListSpotPrice(Nothing)
    End Sub
    ''' <summary>
    ''' Single-instance opener for the spot price list.
    ''' </summary>
    Public Sub OpenListSpotPrice(ByVal pobjEvents As KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmListSpotPrice), True, False, False) Then Exit Sub
        Dim children As New frmListSpotPrice()
        If gblnMDIChild Then children.MdiParent = Me
        children.Show()
    End Sub
#End Region

#Region "Download User Payout Transaction"
    Private Sub mntDownloadUserPayoutTransation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntDownloadUserPayoutTransation.Click
        OpenDownloadUserPayoutTransaction(Nothing)
    End Sub
    ''' <summary>
    ''' Single-instance opener for downloading user payout transactions.
    ''' </summary>
    Public Sub OpenDownloadUserPayoutTransaction(ByVal pobjEvents As KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmDownloadUserPayoutTransaction), True, False, False) Then Exit Sub
        Dim children As New frmDownloadUserPayoutTransaction()
        If gblnMDIChild Then children.MdiParent = Me
        children.Show()
    End Sub
#End Region

#Region "Client Master Employee"
    ''' <summary>
    ''' The employee and admin client master menu items share this one handler.
    ''' </summary>
    Private Sub ClientMasters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntClientMastersEmployee.Click, mntClientMastersAdmin.Click
        OpenClientMasters(Nothing)
    End Sub
#End Region

End Class
