' Reads tooltip definitions from a table in a SQLite database file beside the executable and
' attaches them to form controls at run time. The constructor opens the connection, reads every
' row once into a three-level lookup (project, then "project|form", then "project|form|control")
' and closes it. SetBalloonToolTip is then called for each form, with the form's assembly name as
' the project key. Matching controls are found by field reflection or by searching the control
' tree, and user controls are searched again under their own assembly and class name. Ordinary
' rows get a balloon created at once, while on-demand rows are registered by window handle and
' shown from KeyPress, with one shared timer and popup field removing the current popup.
Option Strict off
Option Explicit On
Imports Finisar.SQLite
Imports System.Windows.Forms
Imports System.Runtime.InteropServices


Public Class MyToolTipController
    ''' <summary>
    ''' Indices into a control key split on "|": 0 is the project (assembly) name, 1 the form or
    ''' user control name, 2 the control name.
    ''' </summary>
    Private Enum ControlInfo
        AssemblyName = 0
        ContainerName
        ControlName
    End Enum
#Region "Variable Declaration"
    ''' <summary>
    ''' One timer serves all on-demand popups; its Tick removes whichever popup is current and
    ''' disables itself, so it fires once per popup.
    ''' </summary>
    Private WithEvents mobjPopupTimer As New Timer
    ''' <summary>
    ''' Needed only during construction; GetClassTT clears it after reading.
    ''' </summary>
    Private mobjconnection As SQLiteConnection
    Private mstrDatabaseName As String
    Private mstrTableName As String
    ''' <summary>
    ''' Top of the lookup built by GetClassTT, keyed by project name and read by CreateBalloonFunc.
    ''' </summary>
    Private mHashProjects As MyProjects
    ''' <summary>
    ''' The single on-demand popup now shown, or Nothing; key presses, Leave, MouseLeave and the
    ''' timer all destroy it first, so at most one exists.
    ''' </summary>
    Private mobjTooltipOnDemand As CBalloonToolTip
    ''' <summary>
    ''' On-demand rows keyed by control window handle as Integer; filled by CreateBalloonFunc and
    ''' read by ToolTipOnDemand.
    ''' </summary>
    Private mHashControlHandles As MyControlHandles
#End Region
#Region "Controller Functions"
    ''' <summary>
    ''' Loads all tooltip rows up front. Any failure is only written to debug output, so the lookup
    ''' tables can stay Nothing and later calls then end in their own Catch blocks.
    ''' </summary>
    Public Sub New(ByVal pstrDatabaseName As String, ByVal pstrTableName As String)
        Try
            mstrDatabaseName = pstrDatabaseName
            mstrTableName = pstrTableName
            ConnectToDatabase()
            FillToolTipData()
        Catch exp As Exception
            Debug.WriteLine("Error in ToolTipController:" & exp.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Opens "&lt;startup folder&gt;\&lt;name&gt;.db". Returns True on success; since the Catch has
    ''' no Return, failure gives the Boolean default False, which the constructor does not check.
    ''' </summary>
    Private Function ConnectToDatabase() As Boolean
        Try
            mobjconnection = New SQLiteConnection
            Dim strConstring As String = "Data Source=" & Application.StartupPath & "\" & mstrDatabaseName & ".db;New=False;Compress=True;Synchronous=False"
            mobjconnection.ConnectionString = strConstring
            mobjconnection.Open()
            Return True
        Catch exp As Exception
            Debug.WriteLine("Error" & exp.Message)
        End Try
    End Function
    ''' <summary>
    ''' Reads the whole table in one query and builds the lookup. Reader and connection are closed
    ''' in Finally, so they are released even if a row fails to convert. Doubling "]" keeps a name
    ''' containing it inside the brackets: a]b becomes [a]]b].
    ''' </summary>
    Private Sub FillToolTipData()
        Dim cmComm As New SQLiteCommand
        Dim drReader As SQLiteDataReader
        Dim strQuery As String = "Select * from [" & mstrTableName.Replace("]", "]]") & "];"
        cmComm.Connection = mobjconnection
        cmComm.CommandText = strQuery
        drReader = cmComm.ExecuteReader()
        Try
            GetClassTT(drReader)
        Finally
            drReader.Close()
            ' Closes through the command's own reference because GetClassTT has already set
            ' mobjconnection to Nothing.
            cmComm.Connection.Close()
        End Try
        ' Created only after reading succeeds; if reading throws, this table stays Nothing.
        mHashControlHandles = New MyControlHandles
    End Sub
    ''' <summary>
    ''' The project key is the simple assembly name: a FullName such as "MyApp, Culture=..., ..."
    ''' splits on commas to "MyApp". The form's Name is the second key part, so rows must use the
    ''' form's Name, not its class name.
    ''' </summary>
    Public Sub SetBalloonToolTip(ByVal pobjForm As Form)
        Try
            Dim strControlName As String
            Dim strAsmName() As String = pobjForm.GetType().Assembly.FullName.Split(CChar(","))
            Dim strContainerName As String = strAsmName(0)
            strControlName = pobjForm.Name
            CreateBalloonFunc(strContainerName, strControlName, pobjForm)
        Catch exp As Exception
            Debug.WriteLine("Error in SetBalloonToolTip Function of Class ToolTipController:" & exp.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Turns each row into a ToolTipData and files it under project, "project|form" and
    ''' "project|form|control" keys. Values go through CStr, CInt, CBool and CChar, so a NULL or
    ''' non-convertible cell throws and stops the whole load. When a control key repeats, the first
    ''' row is kept and later ones are skipped.
    ''' </summary>
    Private Sub GetClassTT(ByVal pobjSqlReader As SQLiteDataReader)
        Dim objTTData As ToolTipData
        Dim objFrmControls As MyControls
        Dim objForms As MyForms
        Dim intFontSize As Integer
        mHashProjects = New MyProjects
        While pobjSqlReader.Read
            objTTData = New ToolTipData
            objTTData.ProjectName = CStr(pobjSqlReader.Item("ProjectName"))
            objTTData.FormName = CStr(pobjSqlReader.Item("FormName"))
            objTTData.ControlName = CStr(pobjSqlReader.Item("ControlName"))
            objTTData.Title = CStr(pobjSqlReader.Item("Title"))
            objTTData.TipText = CStr(pobjSqlReader.Item("TipText"))
            objTTData.IconType = CInt(pobjSqlReader.Item("IconType"))
            objTTData.Style = CInt(pobjSqlReader.Item("Style"))
            objTTData.Centered = CBool(pobjSqlReader.Item("Centered"))
            objTTData.TooltipWidth = CInt(pobjSqlReader.Item("Width"))
            objTTData.ForeColor = CInt(pobjSqlReader.Item("ForeColor"))
            objTTData.BackColor = CInt(pobjSqlReader.Item("BackColor"))
            ' The Font column holds "name,size". For "Name,8.5", the name is "Name" and CInt
            ' rounds the size to 8, because halves round to even. A value without a comma makes
            ' index 1 throw.
            Dim strFontStyle As String = CStr(pobjSqlReader.Item("Font"))
            Dim strFontParam() As String = strFontStyle.Split(CChar(","))
            Dim strFontName As String = strFontParam(0)
            intFontSize = CInt(strFontParam(1))
            objTTData.TipFont = New Font(strFontName, CSng(intFontSize))
            objTTData.VisibleTime = CInt(pobjSqlReader.Item("VisibleTime"))
            objTTData.DelayTime = CInt(pobjSqlReader.Item("DelayTime"))
            objTTData.PopupOnDemand = CBool(pobjSqlReader.Item("PopupOnDemand"))
            ' CChar takes the first character of the column's string.
            objTTData.HelpChar = CChar(pobjSqlReader.Item("HelpChar"))
            objTTData.Exclude = CBool(pobjSqlReader.Item("Exclude"))
            Dim strControlName As String
            ' Keys carry their full prefix, so the same form or control name in two projects stays
            ' distinct.
            Dim strFormName As String = objTTData.ProjectName & "|" & objTTData.FormName
            strControlName = objTTData.ProjectName & "|" & objTTData.FormName & "|" & objTTData.ControlName
            Dim strProjectName As String = objTTData.ProjectName
            ' Three cases: project and form both known (add the control only if new), project
            ' known but form new, or project new.
            If mHashProjects.ContainsKey(strProjectName) Then
                objForms = mHashProjects.Item(objTTData.ProjectName)
                If objForms.Contains(strFormName) Then
                    objFrmControls = objForms.Item(strFormName)
                    If Not objFrmControls.ContainsKey(strControlName) Then
                        objFrmControls.Add(strControlName, objTTData)
                        objForms.Remove(strFormName)
                        objForms.Add(strFormName, objFrmControls)
                        mHashProjects.Remove(strProjectName)
                        mHashProjects.Add(strProjectName, objForms)
                    End If
                Else
                    objFrmControls = New MyControls
                    objFrmControls.Add(strControlName, objTTData)
                    objForms.Add(strFormName, objFrmControls)
                    mHashProjects.Remove(strProjectName)
                    mHashProjects.Add(strProjectName, objForms)
                End If
            Else
                objFrmControls = New MyControls
                objFrmControls.Add(strControlName, objTTData)
                objForms = New MyForms()
                objForms.Add(strFormName, objFrmControls)
                mHashProjects.Add(strProjectName, objForms)
            End If
        End While
        pobjSqlReader = Nothing
        mobjconnection = Nothing
        'End of Reading TooltipData from the Database 

    End Sub
    ''' <summary>
    ''' Finds a control in a container by name. It first tries an instance field named "_" plus the
    ''' name, ignoring case, e.g. "_txtName" for "txtName". If no such field exists, it searches the
    ''' control tree. A field that exists but holds Nothing returns Nothing without the tree search.
    ''' </summary>
    Private Function GetControlByNameReflection(ByVal Name As String, ByVal pobjContainer As Control) As Control
        Dim objReturnedControl As Object
        Dim member As Reflection.FieldInfo = pobjContainer.GetType().GetField("_" & Name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase)
        If member Is Nothing Then
            Return GetControlByNameRecursive(Name, pobjContainer)
        Else
            objReturnedControl = member.GetValue(pobjContainer)
            Return CType(objReturnedControl, Control)
        End If
    End Function
    ''' <summary>
    ''' Depth-first search: the parent's own name is checked first, then each child in order,
    ''' descending into those that have children. The first match wins; if none matches, the
    ''' function ends without Return and gives Nothing.
    ''' </summary>
    Public Function GetControlByNameRecursive(ByVal pstrControlName As String, ByRef pobjparentControl As Control) As Control
        Dim objChildControl As Control
        If pobjparentControl.Name = pstrControlName Then
            Return pobjparentControl
        Else
            For Each objChildControl In pobjparentControl.Controls
                If objChildControl.HasChildren Then
                    ' The loop variable takes the recursive result; a Nothing result just moves on
                    ' to the next sibling.
                    objChildControl = GetControlByNameRecursive(pstrControlName, objChildControl)
                    If Not objChildControl Is Nothing Then
                        If objChildControl.Name = pstrControlName Then
                            Return objChildControl
                        End If
                    End If
                Else
                    If objChildControl.Name = pstrControlName Then
                        Return objChildControl
                    End If
                End If
            Next
        End If

    End Function
    ''' <summary>
    ''' Applies the rows filed under "project|form" to the matching controls inside ContainerClient.
    ''' Each key's third part is looked up as a control. A UserControl gets no tip itself but is
    ''' handled recursively, so its inner rows must be keyed by its assembly name and class name.
    ''' Rows with Exclude set are skipped.
    ''' </summary>
    Private Sub CreateBalloonFunc(ByVal ContainerProjNameClient As String, ByVal ContainerNameClient As String, ByVal ContainerClient As Control)
        Dim objFrmControls As MyControls
        Dim objForms As MyForms
        Dim objBaloonToolTip As CBalloonToolTip
        Dim objControlClient As Control
        Dim objEnumFrmControls As IDictionaryEnumerator
        Dim objTTData As ToolTipData
        Dim strControlKey As String
        Dim strControlName As String
        Dim strAssemblyAndCtrlNameKey As String
        Dim strAssemblyAndCtrlNameArr() As String
        Dim strContainerName As String
        Dim strAsmName() As String
        Dim strContainerNameArr() As String
        Dim strContainerProjFormNameKey As String
        Dim strContainerProjNameKey As String
        ' If either the project or the form key is missing, objFrmControls stays Nothing and
        ' nothing is attached.
        If mHashProjects.ContainsKey(ContainerProjNameClient) Then
            strContainerProjFormNameKey = ContainerProjNameClient & "|" & ContainerNameClient
            objForms = mHashProjects.Item(ContainerProjNameClient)
            If objForms.ContainsKey(strContainerProjFormNameKey) Then
                objFrmControls = objForms.Item(strContainerProjFormNameKey)
            End If
        End If
        If Not objFrmControls Is Nothing Then
            objEnumFrmControls = objFrmControls.GetEnumerator()
            While objEnumFrmControls.MoveNext
                strControlKey = CStr(objEnumFrmControls.Key)
                strAssemblyAndCtrlNameArr = strControlKey.Split(CChar("|"))
                strAssemblyAndCtrlNameKey = strAssemblyAndCtrlNameArr(0) & "|" & strAssemblyAndCtrlNameArr(1)
                ' Compared trimmed and upper-cased, so key case and surrounding spaces do not
                ' matter here.
                If strAssemblyAndCtrlNameKey.Trim.ToUpper = strContainerProjFormNameKey.Trim.ToUpper Then
                    strControlName = strAssemblyAndCtrlNameArr(ControlInfo.ControlName)
                    objControlClient = GetControlByNameReflection(strControlName, ContainerClient)
                    If Not objControlClient Is Nothing Then
                        ' Example: a UserControl of class AddressBox from assembly Parts is
                        ' searched with rows under "Parts|AddressBox".
                        If TypeOf objControlClient Is UserControl Then
                            strAsmName = objControlClient.GetType().Assembly.FullName.Split(CChar(","))
                            strContainerProjNameKey = strAsmName(0)
                            CreateBalloonFunc(strContainerProjNameKey, objControlClient.GetType.Name, objControlClient)
                        Else
                            objTTData = CType(objEnumFrmControls.Value, ToolTipData)
                            If Not objTTData.Exclude Then
                                If objTTData.PopupOnDemand Then
                                    ' On-demand controls get no balloon now. KeyPress shows it
                                    ' when the help character is typed, and losing focus or the
                                    ' mouse removes it.
                                    AddHandler objControlClient.KeyPress, AddressOf Me.ToolTipOnDemand
                                    AddHandler objControlClient.Leave, AddressOf Me.DestroyPopupWindow
                                    AddHandler objControlClient.MouseLeave, AddressOf Me.DestroyPopupWindow
                                    ' Reading Handle creates the control's window if it does not
                                    ' exist yet. Only the first row registered for a handle is
                                    ' kept.
                                    If Not mHashControlHandles.ContainsKey(objControlClient.Handle.ToInt32) Then
                                        mHashControlHandles.Add(objControlClient.Handle.ToInt32, objTTData)
                                    End If
                                Else
                                    'Code to Create BallonToolTips
                                    objBaloonToolTip = New CBalloonToolTip(objTTData)
                                    ' The balloon is tied to the control's handle; this class
                                    ' keeps no reference to it.
                                    objBaloonToolTip.CreateToolTip(objControlClient.Handle.ToInt32)
                                End If
                            End If
                        End If

                    End If
                End If
            End While
        End If
    End Sub


    ''' <summary>
    ''' Every key press on a registered control first removes the current popup, so any key hides
    ''' it. If the key equals the row's HelpChar, a new popup is shown, the timer is set to
    ''' VisibleTime milliseconds, and the key is marked handled so the character does not reach the
    ''' control. Example: HelpChar "?" with VisibleTime 3000 shows the tip on "?" and removes it
    ''' about three seconds later.
    ''' </summary>
    Public Sub ToolTipOnDemand(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim objRetControl As Control
        Dim objTTdata As ToolTipData
        Try
            objRetControl = CType(sender, Control)
            If Not mobjTooltipOnDemand Is Nothing Then
                mobjTooltipOnDemand.Destroy()
                mobjTooltipOnDemand = Nothing
                mobjPopupTimer.Enabled = False
            End If
            If mHashControlHandles.ContainsKey(objRetControl.Handle.ToInt32) Then
                objTTdata = mHashControlHandles.Item(objRetControl.Handle.ToInt32)
                If objTTdata.HelpChar = e.KeyChar Then
                    mobjTooltipOnDemand = New CBalloonToolTip(objTTdata)
                    mobjTooltipOnDemand.CreateToolTip(objRetControl.Handle.ToInt32)
                    mobjTooltipOnDemand.Show(0, 0, objRetControl.Handle.ToInt32)
                    mobjPopupTimer.Enabled = True
                    mobjPopupTimer.Interval = objTTdata.VisibleTime
                    e.Handled = True
                End If

            End If
        Catch exp As Exception
            Debug.WriteLine("Error in ToolTipController,ToolTipOnDemand Function" & exp.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Handles Leave and MouseLeave of on-demand controls and removes the current popup, whichever
    ''' control raised the event.
    ''' </summary>
    Public Sub DestroyPopupWindow(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If Not mobjTooltipOnDemand Is Nothing Then
                mobjTooltipOnDemand.Destroy()
                mobjTooltipOnDemand = Nothing
                mobjPopupTimer.Enabled = False
            End If
        Catch exp As Exception
            Debug.WriteLine("Error in ToolTipController,Destroying Tooltip" & exp.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Fires VisibleTime after a popup is shown; disabling the timer stops further ticks until the
    ''' next popup.
    ''' </summary>
    Private Sub mobjPopupTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mobjPopupTimer.Tick
        Try
            If Not mobjTooltipOnDemand Is Nothing Then
                mobjTooltipOnDemand.Destroy()
                mobjTooltipOnDemand = Nothing
            End If
            mobjPopupTimer.Enabled = False
        Catch exp As Exception
            Debug.WriteLine("Error in ToolTipController,Destroying Tooltip" & exp.Message)
        End Try
    End Sub
#End Region
End Class
''' Class useful for storing and retriving the tooltip data from hashtable for
''' Projects/Namespaces
Friend Class MyProjects
    Inherits Hashtable
    ''' <summary>
    ''' Hashtable.Add throws on a key already present, so GetClassTT checks ContainsKey or removes
    ''' the key before adding.
    ''' </summary>
    Public Sub Add(ByVal pstrProjNameAsKey As String, ByVal pobjFormsHash As MyForms)
        MyBase.Add(pstrProjNameAsKey, pobjFormsHash)
    End Sub
    Public Sub Remove(ByVal pstrProjNameAsKey As String)
        MyBase.Remove(pstrProjNameAsKey)
    End Sub
    Public Function Contains(ByVal pstrProjNameAsKey As String) As Boolean
        Return MyBase.Contains(pstrProjNameAsKey)
    End Function
    Public Function ContainsKey(ByVal pstrProjNameAsKey As String) As Boolean
        Return MyBase.ContainsKey(CObj(pstrProjNameAsKey))
    End Function
    ''' <summary>
    ''' Shadows the base indexer with a typed one. A missing key gives Nothing, as the Hashtable
    ''' indexer does, and a value of another type makes CType throw.
    ''' </summary>
    Default Public Shadows Property Item(ByVal pstrProjNameAsKey As String) As MyForms
        Get
            Return CType(MyBase.Item(pstrProjNameAsKey), MyForms)
        End Get
        Set(ByVal Value As MyForms)
            MyBase.Item(pstrProjNameAsKey) = Value
        End Set
    End Property
End Class
''' Class useful for storing and retriving the tooltip data from hashtable for
''' Forms
Friend Class MyForms
    Inherits Hashtable
    ''' <summary>
    ''' Values are MyControls tables keyed by "project|form".
    ''' </summary>
    Public Sub Add(ByVal pstrProjFormNameAsKey As String, ByVal pobjControlsHash As MyControls)
        MyBase.Add(pstrProjFormNameAsKey, pobjControlsHash)
    End Sub
    Public Sub Remove(ByVal pstrProjFormNameAsKey As String)
        MyBase.Remove(pstrProjFormNameAsKey)
    End Sub
    Public Function Contains(ByVal pstrProjFormNameAsKey As String) As Boolean
        Return MyBase.Contains(pstrProjFormNameAsKey)
    End Function
    Public Function ContainsKey(ByVal pstrProjFormNameAsKey As String) As Boolean
        Return MyBase.ContainsKey(CObj(pstrProjFormNameAsKey))
    End Function
    Default Public Shadows Property Item(ByVal pstrProjFormNameAsKey As String) As MyControls
        Get
            Return CType(MyBase.Item(pstrProjFormNameAsKey), MyControls)
        End Get
        Set(ByVal Value As MyControls)
            MyBase.Item(pstrProjFormNameAsKey) = Value
        End Set
    End Property
End Class
''' Class useful for storing and retriving the tooltip data from hashtable for
''' Controls
Friend Class MyControls
    Inherits Hashtable
    ''' <summary>
    ''' Values are keyed by "project|form|control"; a repeated key throws here, which GetClassTT
    ''' avoids by checking ContainsKey first.
    ''' </summary>
    Public Sub Add(ByVal pstrProjFormControlNameAsKey As String, ByVal pobjControlDataAsValue As ToolTipData)
        MyBase.Add(pstrProjFormControlNameAsKey, pobjControlDataAsValue)
    End Sub
    Public Sub Remove(ByVal pstrProjFormControlNameAsKey As String)
        MyBase.Remove(pstrProjFormControlNameAsKey)
    End Sub
    Public Function Contains(ByVal pstrControlNameAsKey As String) As Boolean
        Return MyBase.Contains(pstrControlNameAsKey)
    End Function
    Public Function ContainsKey(ByVal pstrProjFormControlNameAsKey As String) As Boolean
        Return MyBase.ContainsKey(CObj(pstrProjFormControlNameAsKey))
    End Function
    Default Public Shadows Property Item(ByVal pstrProjFormControlNameAsKey As String) As ToolTipData
        Get
            Return CType(MyBase.Item(pstrProjFormControlNameAsKey), ToolTipData)
        End Get
        Set(ByVal Value As ToolTipData)
            MyBase.Item(pstrProjFormControlNameAsKey) = Value
        End Set
    End Property
End Class
''' Class useful for storing and retriving the tooltip data from hashtable for
''' Controls stored by the Handle for managing OnDemand Tooltips
Public Class MyControlHandles
    Inherits Hashtable
    ''' <summary>
    ''' Keys are window handles as Integer; boxed integers compare by value, so a handle read again
    ''' later finds the same entry.
    ''' </summary>
    Public Sub Add(ByVal pstrControlHandleAsKey As Integer, ByVal pobjControlDataAsValue As ToolTipData)
        MyBase.Add(pstrControlHandleAsKey, pobjControlDataAsValue)
    End Sub
    Public Sub Remove(ByVal pstrControlHandleAsKey As Integer)
        MyBase.Remove(pstrControlHandleAsKey)
    End Sub
    Public Function Contains(ByVal pstrControlHandleAsKey As Integer) As Boolean
        Return MyBase.Contains(pstrControlHandleAsKey)
    End Function
    Public Function ContainsKey(ByVal pstrControlHandleAsKey As Integer) As Boolean
        Return MyBase.ContainsKey(CObj(pstrControlHandleAsKey))
    End Function
    ''' <summary>
    ''' A missing handle yields Nothing; ToolTipOnDemand checks ContainsKey before reading.
    ''' </summary>
    Default Public Shadows Property Item(ByVal pstrControlHandleAsKey As Integer) As ToolTipData
        Get
            Return CType(MyBase.Item(pstrControlHandleAsKey), ToolTipData)
        End Get
        Set(ByVal Value As ToolTipData)
            MyBase.Item(pstrControlHandleAsKey) = Value
        End Set
    End Property
End Class
