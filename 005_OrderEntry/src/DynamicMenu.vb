' Turns menu rows into commands whose Handler text, such as "frmOrder.Open(SYMBOL,100)", names a
' form type, a method and its arguments, and runs that method by reflection when the item is
' clicked. Setting Handler parses the text into the shared FuncInfo, and setting ParameterIndex
' then marks each argument as a value read from the source form (0) or as literal text (1), so
' Handler must be assigned before ParameterIndex. On click the item climbs to its main form, picks
' a source form, builds the arguments, finds or creates the target form, invokes the method and
' shows the form. Items named Window or Default Exchange rebuild or check their sub-items on
' popup, and MyMenuCollection keeps the items addressed by Id and ParentMenuId.
Imports GUI
Imports Constants

''' <summary>
''' A menu item whose click runs the method described by its Handler text. FormNameForInvoke,
''' FunctionName and ParameterNames are set when Handler is assigned, while the source and target
''' objects are chosen again on every click.
''' </summary>
Public Class DynamicMenu
    Inherits cmpMenuItem

    Private mintMenuId As Integer
    Private mstrMenuName As String
    Private mintParentMenuId As Integer
    Private mstrHandler As String
    Private mintDisplayPosition As Integer
    ''' <summary>
    ''' Read by MyMenuCollection.ShortcutItem, which compares it against a Shortcut value.
    ''' </summary>
    Private mlngShortCut As Long
    ''' <summary>
    ''' Gates the click handler: with False a click does nothing. It is kept apart from
    ''' MenuItem.Visible and does not hide the item.
    ''' </summary>
    Private mblnVisible As Boolean
    ''' <summary>
    ''' Stored and returned only; nothing in this class reads it.
    ''' </summary>
    Private mblnHideInMultiLegMW As Boolean
    ''' <summary>
    ''' One digit per handler argument, in argument order, as read by SetParameterType.
    ''' </summary>
    Private mstrParameterIndex As String
    ''' <summary>
    ''' Shared by the parsing, typing and click steps. The parsed handler, the parameter types, the
    ''' argument values and the current source or target object all live here between calls.
    ''' </summary>
    Public mobjFuncInfo As FuncInfo

    Property Id() As Integer
        Get
            Return mintMenuId
        End Get
        Set(ByVal Value As Integer)
            mintMenuId = Value
        End Set
    End Property

    Property MenuName() As String
        Get
            Return mstrMenuName
        End Get
        Set(ByVal Value As String)
            mstrMenuName = Value
        End Set
    End Property

    Property ParentMenuId() As Integer
        Get
            Return mintParentMenuId
        End Get
        Set(ByVal Value As Integer)
            mintParentMenuId = Value
        End Set
    End Property

    Property Handler() As String
        Get
            Return mstrHandler
        End Get
        Set(ByVal Value As String)
            mstrHandler = Value
            ' Parsing happens at once, so ParameterNames is ready for a later ParameterIndex
            ' assignment. Assigning Handler again does not redo SetParameterType.
            FunctionRelatedInfo()
        End Set
    End Property

    Property DisplayPosition() As Integer
        Get
            Return mintDisplayPosition
        End Get
        Set(ByVal Value As Integer)
            mintDisplayPosition = Value
        End Set
    End Property

    Property Visibility() As Boolean
        Get
            Return mblnVisible
        End Get
        Set(ByVal Value As Boolean)
            mblnVisible = Value
        End Set
    End Property

    Property ShortCutKey() As Long
        Get
            Return mlngShortCut
        End Get
        Set(ByVal Value As Long)
            mlngShortCut = Value
        End Set
    End Property

    Property ParameterIndex() As String
        Get
            Return mstrParameterIndex
        End Get
        Set(ByVal Value As String)
            mstrParameterIndex = Value
            ' SetParameterType sizes its arrays from ParameterNames, so this only works after
            ' Handler has been assigned. With no Handler yet, the type arrays are left as they
            ' were.
            SetParameterType()
        End Set
    End Property

    Property HideMenuInMultiLegMW() As Boolean
        Get
            Return mblnHideInMultiLegMW
        End Get
        Set(ByVal Value As Boolean)
            mblnHideInMultiLegMW = Value
        End Set
    End Property

    ''' <summary>
    ''' Splits the handler text into an optional form name, a method name and a list of argument
    ''' names. Spaces are removed first, so "frmOrder.Open( A , B )" is read as
    ''' "frmOrder.Open(A,B)".
    ''' </summary>
    Private Sub FunctionRelatedInfo()
        Dim lstrStr As String
        Dim lstrArr() As String

        lstrStr = mstrHandler
        If Not mstrHandler Is Nothing AndAlso mstrHandler.Trim.Length > 0 Then
            lstrStr = lstrStr.Replace(" ", "")
            ' A dot before the parenthesis separates a form name. In "frmOrder.Open(A,B)" the "("
            ' is at 13 and the "." at 8, so this branch is taken. In "Open(A)" the dot index is
            ' -1, which also passes here and is then handled by the inner Else.
            If lstrStr.IndexOf("(") > lstrStr.IndexOf(".") Then
                If lstrStr.IndexOf(".") > 0 AndAlso lstrStr.Substring(0, lstrStr.IndexOf(".")).Trim.Length > 0 Then
                    lstrArr = lstrStr.Split("."c)
                    If lstrArr.Length >= 1 Then
                        ' Only the text before the first dot becomes the form name, and it is
                        ' later resolved as a type in the executing assembly.
                        mobjFuncInfo.FormNameForInvoke = lstrArr(0)
                    End If
                    If lstrArr.Length >= 2 Then
                        ' The segment after the first dot is cut at its "(", so "Open(A,B)" gives
                        ' "Open".
                        mobjFuncInfo.FunctionName = lstrArr(1).Trim.Substring(0, lstrArr(1).Trim.IndexOf("("))
                    End If
                Else
                    ' Reached when there is no dot, as in "Open(A)", so the whole text before "("
                    ' is the method name.
                    mobjFuncInfo.FunctionName = lstrStr.Substring(0, lstrStr.IndexOf("("))
                End If

            Else
                ' Reached when the "(" comes before the first dot, as in "Open(a.b)", so the dot
                ' belongs to an argument and "Open" is the name.
                mobjFuncInfo.FunctionName = lstrStr.Substring(0, lstrStr.IndexOf("("))
            End If
            ' Takes the text between the first "(" and the first ")" and splits it on commas:
            ' "(A,B)" gives {"A","B"}. Empty parentheses give one empty name, so the array length
            ' is never zero here.
            mobjFuncInfo.ParameterNames = lstrStr.Substring(lstrStr.IndexOf("(", 0) + 1, lstrStr.IndexOf(")", 0) - (lstrStr.IndexOf("(", 0) + 1)).Split(","c)
        End If
    End Sub

    ''' <summary>
    ''' Resets every argument to type 0, then overwrites the leading ones with the digits of
    ''' ParameterIndex. Example: with three names and ParameterIndex "01", the types become {0,1,0}.
    ''' </summary>
    Private Sub SetParameterType()
        If Not mstrHandler Is Nothing AndAlso mstrHandler.Trim.Length > 0 Then
            ' ParameterValues is sized here too, so the click handler can assign into it by
            ' position.
            ReDim mobjFuncInfo.ParameterValues(mobjFuncInfo.ParameterNames.Length - 1)
            ReDim mobjFuncInfo.ParameterTypes(mobjFuncInfo.ParameterNames.Length - 1)
            For lintCount As Integer = 0 To mobjFuncInfo.ParameterNames.Length - 1
                mobjFuncInfo.ParameterTypes(lintCount) = 0
            Next

            If Not mstrParameterIndex Is Nothing AndAlso mstrParameterIndex.Trim.Length > 0 Then
                Dim lintMaxLen As Integer
                Dim lintParameterTypes() As Char
                Dim lintCount As Integer

                lintMaxLen = mobjFuncInfo.ParameterNames.Length
                lintParameterTypes = mstrParameterIndex.ToCharArray

                ' Only min(names, digits) entries are set. Extra digits are ignored, and arguments
                ' with no digit stay 0.
                If lintMaxLen > lintParameterTypes.Length Then lintMaxLen = lintParameterTypes.Length

                For lintCount = 0 To lintMaxLen - 1
                    ' Each character must be a digit; CInt throws on any other character.
                    mobjFuncInfo.ParameterTypes(lintCount) = CInt(lintParameterTypes(lintCount).ToString)
                Next
            End If
        End If
    End Sub

    Private Sub DynamicMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        Dim lpobjFormInstance As System.Windows.Forms.Form
        Dim lintBindingFlags As Integer

        Try
            ' Nothing happens without handler text or when Visibility is False.
            If Not mstrHandler Is Nothing AndAlso mstrHandler.Trim.Length > 0 AndAlso mblnVisible = True Then
                lpobjFormInstance = GetParentForm(Me)
                If Not lpobjFormInstance Is Nothing Then
                    ' The default source for argument values is the active MDI child, if it
                    ' implements IBaseForm; otherwise it is the main form.
                    If Not lpobjFormInstance.ActiveMdiChild Is Nothing AndAlso _
                        DoesObjectImplementInterface(lpobjFormInstance.ActiveMdiChild, GetType(IBaseForm)) Then
                        mobjFuncInfo.ClassObject = CType(lpobjFormInstance.ActiveMdiChild, IBaseForm)
                        mobjFuncInfo.ClassName = lpobjFormInstance.ActiveMdiChild.Name
                    Else
                        mobjFuncInfo.ClassObject = CType(lpobjFormInstance, IBaseForm)
                        mobjFuncInfo.ClassName = lpobjFormInstance.Name
                    End If

                    ' If any argument is a literal (type 1), the source switches to the main form.
                    ' That type is also where GetParameterValues looks up the method signature.
                    For lintCount As Integer = 0 To mobjFuncInfo.ParameterTypes.Length - 1
                        If mobjFuncInfo.ParameterTypes(lintCount) = 1 Then
                            mobjFuncInfo.ClassObject = CType(lpobjFormInstance, IBaseForm)
                            mobjFuncInfo.ClassName = lpobjFormInstance.Name
                        End If
                    Next

                    ' Values are read from the source object before ClassObject is replaced by the
                    ' invoke target below, so reading and invoking can use different forms.
                    mobjFuncInfo.ParameterValues = GetParameterValues(mobjFuncInfo.ClassObject, mobjFuncInfo.ParameterNames, mobjFuncInfo.ParameterTypes)

                    ' A named form is found among the open MDI children first. Only when none
                    ' exists is a new instance created and shown; failing that, the main form is
                    ' the target.
                    If Not mobjFuncInfo.FormNameForInvoke Is Nothing AndAlso mobjFuncInfo.FormNameForInvoke.Trim.Length > 0 Then
                        Dim objForm As Object
                        objForm = GetFormFromMdiChildrensByName(mobjFuncInfo.FormNameForInvoke, lpobjFormInstance)
                        If objForm Is Nothing Then
                            objForm = GetFormFromString(mobjFuncInfo.FormNameForInvoke, lpobjFormInstance)
                            If Not objForm Is Nothing Then
                                CType(objForm, Form).Show()
                            End If
                        End If
                        If Not objForm Is Nothing Then
                            mobjFuncInfo.ClassObject = CType(objForm, IBaseForm)
                        Else
                            mobjFuncInfo.ClassObject = CType(lpobjFormInstance, IBaseForm)
                        End If
                    Else
                        mobjFuncInfo.ClassObject = CType(lpobjFormInstance, IBaseForm)
                    End If

                    ' DeclaredOnly limits the lookup to members declared on the target's own type,
                    ' so methods inherited from base forms are not found. NonPublic lets private
                    ' handlers be called.
                    lintBindingFlags = System.Reflection.BindingFlags.InvokeMethod Or System.Reflection.BindingFlags.DeclaredOnly Or _
                                       System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Static Or _
                                       System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic

                    Try
                        ' A Nothing argument array, as returned when there are no names or no
                        ' source, invokes the method with no arguments.
                        mobjFuncInfo.ClassObject.GetType.InvokeMember(mobjFuncInfo.FunctionName, lintBindingFlags, Nothing, mobjFuncInfo.ClassObject, _
                                                                    mobjFuncInfo.ParameterValues)
                        CType(mobjFuncInfo.ClassObject, Form).Show()
                        Dim lIntPtrParentMain, lIntPtrForm As IntPtr
                        lIntPtrForm = CType(mobjFuncInfo.ClassObject, Form).Handle
                        lIntPtrParentMain = gfrmMDIMain.Handle
                        ' The target is activated unless it is the MDI main form itself. Handles
                        ' are compared through their hash codes, which follow the handle values.
                        If lIntPtrForm.GetHashCode <> lIntPtrParentMain.GetHashCode Then CType(mobjFuncInfo.ClassObject, Form).Activate()
                    Catch exp As MissingMethodException
                        ' Only a missing or mismatched method is logged here. Any other failure,
                        ' including an invalid IBaseForm cast, is caught by the outer handler.
                        System.Diagnostics.Debug.Write("Error while calling the InvokeMember : " & exp.Message)
                    End Try


                End If
            End If
        Catch exp As Exception
            System.Diagnostics.Debug.WriteLine("Error in DynamicMenu_Click : " & exp.Message)
        End Try
    End Sub

    Private Sub DynamicMenu_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Popup
        ' The comparison ignores ampersands and case, so "&Window" and "WINDOW" both match. The
        ' list of open windows is rebuilt every time the menu opens.
        If mstrMenuName.Replace("&", "").Trim.ToUpper = "&Window".Replace("&", "").Trim.ToUpper Then
            CType(sender, DynamicMenu).MenuItems.Clear()
            ShowWindowMdi(Me)
        End If
        ' Ticks the sub-item that matches the parent form's current default exchange.
        If mstrMenuName.Replace("&", "").Trim.ToUpper = "Default Exchange".Trim.ToUpper Then
            SetDefaultExchange(Me)
        End If
    End Sub

    ''' <summary>
    ''' Selecting the Window item also rebuilds the window list, so it is current before the popup
    ''' shows.
    ''' </summary>
    Protected Overrides Sub OnSelect(ByVal e As System.EventArgs)
        If mstrMenuName.Replace("&", "").Trim.ToUpper = "Window".ToUpper Then
            ShowWindowMdi(Me)
        End If
    End Sub

    ''' <summary>
    ''' Walks up the Parent chain until the parent's exact type is cmpMainMenu, then returns the
    ''' form that owns it. A detached item returns Nothing. A parent of any other Menu type makes
    ''' the MenuItem cast throw.
    ''' </summary>
    Private Function GetParentForm(ByRef pobjMenuItem As System.Windows.Forms.MenuItem) As System.Windows.Forms.Form
        If Not pobjMenuItem.Parent Is Nothing Then
            System.Diagnostics.Debug.WriteLine(pobjMenuItem.Text)
            ' GetType Is needs the exact type, so a class derived from cmpMainMenu would not stop
            ' the climb.
            If pobjMenuItem.Parent.GetType Is GetType(cmpMainMenu) Then
                Return (CType(pobjMenuItem.Parent, System.Windows.Forms.MainMenu).GetForm())
            Else
                Return (GetParentForm(CType(pobjMenuItem.Parent, System.Windows.Forms.MenuItem)))
            End If
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Matches by simple interface name, so any interface with the same name in another namespace
    ''' also counts.
    ''' </summary>
    Private Shared Function DoesObjectImplementInterface(ByVal pobjObject As Object, ByVal pInterface As System.Type) As Boolean
        Dim ltType As System.Type

        ltType = pobjObject.GetType.GetInterface(pInterface.Name)

        If ltType Is Nothing Then Return False

        If ltType.Name.ToUpper = pInterface.Name.ToUpper Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Builds the argument array by position. Type-0 arguments are looked up by name on the form,
    ''' and type-1 arguments are converted from their literal text to the method's declared
    ''' parameter type.
    ''' </summary>
    Private Function GetParameterValues(ByRef pobjFormObject As IBaseForm, _
                                        ByVal pstrParameterNames() As String, _
                                        ByVal pintParameterTypes() As Integer) As Object()
        Dim lobjEnumParameter() As System.Reflection.ParameterInfo
        Dim lobjParameterValues() As Object
        Dim lpintParameterIndex As Integer
        Dim lpValue As Object
        Dim lblnParameterFormTypeExists As Boolean = False

        For liCtr As Integer = 0 To pintParameterTypes.Length - 1
            ' The method signature is needed only when at least one literal argument exists.
            If pintParameterTypes(liCtr) = 1 Then lblnParameterFormTypeExists = True
        Next

        'Only for Form Parameter
        If lblnParameterFormTypeExists = True Then
            ' The literal parameters' declared types are read from the method of this name on the
            ' source object's type. At this point the source has not yet been swapped for the
            ' invoke target, so the named target form's type is tried when the source lacks it.
            Dim lintFlags As System.Reflection.BindingFlags = System.Reflection.BindingFlags.DeclaredOnly Or System.Reflection.BindingFlags.Instance Or _
                System.Reflection.BindingFlags.Static Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic
            Dim lobjMethod As System.Reflection.MethodInfo = mobjFuncInfo.ClassObject.GetType().GetMethod(mobjFuncInfo.FunctionName, lintFlags)
            If lobjMethod Is Nothing AndAlso Not mobjFuncInfo.FormNameForInvoke Is Nothing AndAlso mobjFuncInfo.FormNameForInvoke.Trim.Length > 0 Then
                Dim lobjTargetType As System.Type = System.Reflection.Assembly.GetExecutingAssembly.GetType(mobjFuncInfo.FormNameForInvoke)
                If Not lobjTargetType Is Nothing Then lobjMethod = lobjTargetType.GetMethod(mobjFuncInfo.FunctionName, lintFlags)
            End If
            ' If no method is found, lobjEnumParameter stays Nothing and every literal argument is
            ' left as Nothing.
            If Not lobjMethod Is Nothing Then lobjEnumParameter = lobjMethod.GetParameters()
        End If

        ' With no form object or no names, the function falls through and returns Nothing.
        If Not pobjFormObject Is Nothing AndAlso _
            Not pstrParameterNames Is Nothing AndAlso pstrParameterNames.Length > 0 Then
            ReDim lobjParameterValues(pstrParameterNames.Length - 1)

            For lpintParameterIndex = 0 To pintParameterTypes.Length - 1
                If pintParameterTypes(lpintParameterIndex) = 0 Then
                    lpValue = Nothing
                    ' The reserved name "IBaseForm", in any case, passes the source form itself
                    ' instead of a value read from it.
                    If pstrParameterNames(lpintParameterIndex).Trim.ToUpper = "IBaseForm".ToUpper Then
                        lobjParameterValues(lpintParameterIndex) = pobjFormObject
                    Else
                        ' Other names are passed to the form's GetValue. For example, "SYMBOL"
                        ' becomes whatever the source form returns for that key.
                        lpValue = pobjFormObject.GetValue(pstrParameterNames(lpintParameterIndex))
                        lobjParameterValues(lpintParameterIndex) = lpValue
                    End If
                Else
                    'This should be the form parameter
                    If Not lobjEnumParameter Is Nothing AndAlso Not lpintParameterIndex > (lobjEnumParameter.Length - 1) Then
                        Dim lobjParameterInfo As System.Reflection.ParameterInfo
                        Dim lTypParameter As System.Type
                        lobjParameterInfo = CType(lobjEnumParameter.GetValue(lpintParameterIndex), System.Reflection.ParameterInfo)
                        lTypParameter = lobjParameterInfo.ParameterType

                        ' Example: for "Open(SYMBOL,100)" with ParameterIndex "01" and a second
                        ' parameter declared Integer, the text "100" becomes CInt("100") = 100.
                        ' Text that does not convert makes the conversion throw. Declared types
                        ' not listed here leave the slot as Nothing.
                        If lTypParameter Is GetType(String) Then
                            lobjParameterValues(lpintParameterIndex) = pstrParameterNames(lpintParameterIndex)
                        ElseIf lTypParameter Is GetType(Long) Then
                            lobjParameterValues(lpintParameterIndex) = CLng(pstrParameterNames(lpintParameterIndex))
                        ElseIf lTypParameter Is GetType(Integer) Then
                            lobjParameterValues(lpintParameterIndex) = CInt(pstrParameterNames(lpintParameterIndex))
                        ElseIf lTypParameter Is GetType(Short) Then
                            lobjParameterValues(lpintParameterIndex) = CShort(pstrParameterNames(lpintParameterIndex))
                        ElseIf lTypParameter Is GetType(Char) Then
                            lobjParameterValues(lpintParameterIndex) = CChar(pstrParameterNames(lpintParameterIndex))
                        ElseIf lTypParameter Is GetType(Boolean) Then
                            lobjParameterValues(lpintParameterIndex) = CBool(pstrParameterNames(lpintParameterIndex))
                        ElseIf lTypParameter Is GetType(Date) Then
                            lobjParameterValues(lpintParameterIndex) = CDate(pstrParameterNames(lpintParameterIndex))
                        ElseIf lTypParameter Is GetType(DBNull) Then
                            lobjParameterValues(lpintParameterIndex) = Nothing
                        End If
                    End If
                End If
            Next
            Return lobjParameterValues
        End If
    End Function
    ''' <summary>
    ''' Resolves the name as a type in the executing assembly and returns the first MDI child of
    ''' exactly that type. An unknown name gives a Nothing type, which matches no child, so the
    ''' result is Nothing.
    ''' </summary>
    Private Shared Function GetFormFromMdiChildrensByName(ByVal pstrFormTypeName As String, ByVal pobjMainForm As System.Windows.Forms.Form) As Object
        Dim lobjSearchForm As System.Windows.Forms.Form
        Dim lobjFormType As System.Type
        lobjFormType = System.Reflection.Assembly.GetExecutingAssembly.GetType(pstrFormTypeName)

        For Each lobjSearchForm In pobjMainForm.MdiChildren
            If lobjSearchForm.GetType Is lobjFormType Then
                Return lobjSearchForm
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Like the search above, but when no open child matches it creates a new instance with the
    ''' parameterless constructor. When gblnMDIChild is set, the new form is attached as an MDI
    ''' child.
    ''' </summary>
    Private Shared Function GetFormFromString(ByVal pstrFormTypeName As String, ByVal pobjMainForm As System.Windows.Forms.Form) As Object
        Dim lobjSearchForm As System.Windows.Forms.Form
        Dim lobjFormType As System.Type
        Dim lobjForm As Object
        lobjFormType = System.Reflection.Assembly.GetExecutingAssembly.GetType(pstrFormTypeName)

        For Each lobjSearchForm In pobjMainForm.MdiChildren
            If lobjSearchForm.GetType Is lobjFormType Then
                Return lobjSearchForm
            End If
        Next

        lobjForm = Nothing

        Try
            ' An unknown type name makes CreateInstance throw. The error is logged and Nothing is
            ' returned, so the click falls back to the main form.
            lobjForm = System.Activator.CreateInstance(lobjFormType)
            If Not lobjForm Is Nothing Then
                If gblnMDIChild Then CType(lobjForm, System.Windows.Forms.Form).MdiParent = pobjMainForm
            End If
        Catch exp As Exception
            System.Diagnostics.Debug.WriteLine("Error in GetFormFromString : " & exp.Message)
        End Try
        Return lobjForm
    End Function

    ''' <summary>
    ''' Ticks exactly the sub-item whose name, without ampersands and ignoring case, equals the
    ''' parent form's DEFAULTEXCHANGE value, and clears the tick on all others. Every sub-item must
    ''' be a DynamicMenu for the loop cast to succeed.
    ''' </summary>
    Private Sub SetDefaultExchange(ByRef lobjDynamicMenu As DynamicMenu)
        Dim lstrCurrentDefaultExchange As String
        Dim ldynamicMenu As DynamicMenu

        lstrCurrentDefaultExchange = CStr(CType(GetParentForm(Me), IBaseForm).GetValue("DEFAULTEXCHANGE"))
        For Each ldynamicMenu In CType(lobjDynamicMenu, System.Windows.Forms.Menu).MenuItems
            If lstrCurrentDefaultExchange.Trim.ToUpper = ldynamicMenu.MenuName.Replace("&", "").Trim.ToUpper Then
                ldynamicMenu.Checked = True
            Else
                ldynamicMenu.Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces this item's children with one entry per visible MDI child, numbered from 1 in
    ''' MdiChildren order. The "&amp;" makes the number the access key, so the second visible window
    ''' reads "&amp;2 Title".
    ''' </summary>
    Private Sub ShowWindowMdi(ByRef pobjWindowMenu As System.Windows.Forms.MenuItem)
        Dim lintWindowCount As Integer
        Dim lfrmMain As System.Windows.Forms.Form = GetParentForm(Me)
        Dim lmnuChildWindow As cmpMenuItem
        Dim lfrmChildForm As System.Windows.Forms.Form

        CType(Me, System.Windows.Forms.Menu).MenuItems.Clear()
        For Each lfrmChildForm In lfrmMain.MdiChildren
            If lfrmChildForm.Visible Then
                lintWindowCount += 1
                Try
                    ' A child that is not a cmpForm makes the cast throw, and the caption then
                    ' falls back to the form's plain Text.
                    lmnuChildWindow = New cmpMenuItem("&" & lintWindowCount & " " & CType(lfrmChildForm, cmpForm).MyText, lfrmChildForm)
                Catch exp As Exception
                    lmnuChildWindow = New cmpMenuItem("&" & lintWindowCount & " " & lfrmChildForm.Text, lfrmChildForm)
                End Try

                If Not lfrmChildForm.MdiParent.ActiveMdiChild Is Nothing Then
                    Dim lIntPtrParentChild, lIntPtrParentMain As IntPtr
                    lIntPtrParentChild = lfrmChildForm.MdiParent.ActiveMdiChild.Handle
                    lIntPtrParentMain = lfrmChildForm.Handle
                    ' The entry for the active MDI child is ticked, found by comparing window
                    ' handles.
                    If lIntPtrParentChild.GetHashCode = lIntPtrParentMain.GetHashCode Then
                        lmnuChildWindow.Checked = True
                    End If
                End If
                CType(pobjWindowMenu, System.Windows.Forms.Menu).MenuItems.Add(lmnuChildWindow)
            End If
        Next
    End Sub

End Class

''' <summary>
''' A list of DynamicMenu items addressed by Id. Every lookup is a linear scan that stops at the
''' first match, so with duplicate Ids only the earliest item is found, removed or returned.
''' </summary>
Public Class MyMenuCollection
    Inherits CollectionBase

    Public Sub New()
        MyBase.New()
    End Sub

    Public Function Add(ByVal pobjMenu As DynamicMenu) _
                        As Boolean
        MyBase.List.Add(pobjMenu)
    End Function

    ''' <summary>
    ''' True when any item's ShortCutKey equals the given Shortcut value, compared as numbers.
    ''' </summary>
    Public Function ShortcutItem(ByVal pobjShortcut As System.Windows.Forms.Shortcut) As Boolean
        Dim lpintIndex As Integer
        Dim lpobjMenu As DynamicMenu

        If MyBase.List.Count > 0 Then
            For lpintIndex = 0 To MyBase.List.Count - 1
                lpobjMenu = CType(MyBase.List.Item(lpintIndex), DynamicMenu)
                If pobjShortcut = lpobjMenu.ShortCutKey Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns the live inner ArrayList. Changes made through it bypass CollectionBase's List
    ''' wrapper and its hooks.
    ''' </summary>
    Public Function GetItems() As System.Collections.ArrayList
        Return MyBase.InnerList()
    End Function

    Public Function Remove(ByVal pintKeyID As Integer)
        Dim lpintIndex As Integer
        Dim lpobjAlert As DynamicMenu

        If MyBase.List.Count > 0 Then
            For lpintIndex = 0 To MyBase.List.Count - 1
                lpobjAlert = CType(MyBase.List.Item(lpintIndex), DynamicMenu)
                If pintKeyID = lpobjAlert.Id Then
                    ' The loop exits right after removing an item because the list has shifted
                    ' under the index. Only the first item with that Id is removed.
                    MyBase.List.Remove(lpobjAlert)
                    Exit For
                End If
            Next
        End If
    End Function

    Public Function Contains(ByVal pintKeyId As Integer) As Boolean
        Dim lpintIndex As Integer
        Dim lpobjMenuItem As DynamicMenu

        If MyBase.List.Count > 0 Then
            For lpintIndex = 0 To MyBase.List.Count - 1
                lpobjMenuItem = CType(MyBase.List.Item(lpintIndex), DynamicMenu)
                If pintKeyId = lpobjMenuItem.Id Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns Nothing when no item has the Id. The argument is an Id, not a position.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal pintKeyId As Integer) As DynamicMenu
        Get
            Dim lpintIndex As Integer
            Dim lpLoopMenuItem As DynamicMenu

            If MyBase.List.Count > 0 Then
                For lpintIndex = 0 To MyBase.List.Count - 1
                    lpLoopMenuItem = CType(MyBase.List.Item(lpintIndex), DynamicMenu)
                    If pintKeyId = lpLoopMenuItem.Id Then
                        Return lpLoopMenuItem
                    End If
                Next
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Gathers the items whose ParentMenuId equals the given Id into a new collection. The same
    ''' DynamicMenu objects are added, not copies, so the result shares them with this collection.
    ''' </summary>
    Public Function GetChild(ByVal pintMenuId As Integer) As MyMenuCollection
        Dim lobjMenuCollection As New MyMenuCollection
        Dim lobjMenu As DynamicMenu

        For Each lobjMenu In Me
            If pintMenuId = lobjMenu.ParentMenuId Then
                lobjMenuCollection.Add(lobjMenu)
            End If
        Next
        Return lobjMenuCollection
    End Function
End Class
