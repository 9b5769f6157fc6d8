' Provides a base Windows Forms form whose colours, font and icon come from shared values read
' once from application settings, and which works with an MDI parent that can show each child as a
' tab page. The shared constructor loads those settings. Each instance applies them after
' InitializeComponent, and from then on the BackColor, ForeColor and Font overrides ignore
' assignments, so the configured look stays in place. When OpenInTab is set, the form asks its
' parent by reflection on Load to add a tab page; it selects that page on activation and removes
' it on closing. When AllowWinStateSave is set, visibility changes save or restore window bounds
' in the shared FormDetails table, and a context menu built from the shared FormsHash forwards
' clicks as KeyEventArgs to the MDI parent, the owner or a multi-form owner.
Imports System.Configuration
Public Class cmpForm

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Lets a designer container own the form: it runs the full parameterless construction first,
    ''' then adds the form to Container.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        Me.New()
        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    ''' <summary>
    ''' Raises mblnInitializeComponent only while InitializeComponent runs, so the overridden
    ''' BackColor, ForeColor and Font setters accept the designer's values. Once the flag drops,
    ''' CustomInitializeComponent applies the configured look through MyBase, and later assignments
    ''' through those properties are ignored.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        mblnInitializeComponent = True
        InitializeComponent()
        mblnInitializeComponent = False

        'Add any initialization after the InitializeComponent() call
        CustomInitializeComponent()
    End Sub

#End Region

    'ShowControlcustomized
    Private showcntrlintab As Boolean = False

    ''' <summary>
    ''' Backs IS_DockObjReq; when True, Load creates a DockingManager for the form.
    ''' </summary>
    Private DockObjReq As Boolean = False

    ''' <summary>
    ''' Backs IS_OpenInTab and is True by default, so ShowTab asks the MDI parent to host the form
    ''' in a tab page; False turns the form into a sizable tool window instead.
    ''' </summary>
    Private OpenInTab As Boolean = True

    ''' <summary>
    ''' Created only by SetDockDetails, so it stays Nothing unless IS_DockObjReq was set before
    ''' Load.
    ''' </summary>
    Public dockmanger As Crownwood.Magic.Docking.DockingManager

    ''' <summary>
    ''' Backs IS_ALWAYS_MAXIMIZED; while True, the WindowState setter maximizes the form whatever
    ''' state is requested.
    ''' </summary>
    Private ALWAYS_MAXIMIZED As Boolean

    ''' <summary>
    ''' Shared by all instances: when False, new forms use SystemColors.Control instead of the
    ''' configured back color. It is read only during construction, so a change affects only forms
    ''' built afterwards.
    ''' </summary>
    Private Shared mblnShowFormBackColor As Boolean = True

    Private mblnInitializeComponent As Boolean

    ''' <summary>
    ''' Win32 values for a non-client left-button press on the caption; with ReleaseCapture and
    ''' SendMessage they are the usual way of letting a mouse drag move a window.
    ''' </summary>
    Private Const HTCAPTION As Short = 2
    Private Const WM_NCLBUTTONDOWN As Short = 161

    ''' <summary>
    ''' Returns nonzero when mouse or keyboard input is waiting in the thread's queue; Load and
    ''' Closing call DoEvents only then.
    ''' </summary>
    Private Declare Function GetInputState Lib "user32" () As Integer
    Private Declare Function ReleaseCapture Lib "user32" () As Integer
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer
    Private Declare Function LockWindowUpdate Lib "User32" (ByVal hWnd As IntPtr) As Long

#Region "ToolTip"
    ''' <summary>
    ''' One controller shared by every instance, created with the class's other shared state before
    ''' the shared constructor body runs.
    ''' </summary>
    Public Shared gobjToolTipController As New MyToolTip.MyToolTipController("BalloonToolTipDatabase", _
                                                                            "BalloonToolTip")

#End Region

#Region "Make Form Multi Windows"
    ''' <summary>
    ''' Caption kept while the title bar is hidden; the Text setter and MyText update it, and
    ''' HideTitleBarFunc saves and restores it.
    ''' </summary>
    Private mstrMyText As String

    Private mblnIsMultiFormOwner As Boolean = False
    ''' <summary>
    ''' When set, context-menu clicks go to this form's MenuOnClick instead of the MDI parent or
    ''' owner, and OnResize no longer forces Normal state.
    ''' </summary>
    Private mMultiFormOwnerChild As cmpForm = Nothing

    ''' <summary>
    ''' Only stored and returned by is_SearchForm.
    ''' </summary>
    Private mIsSearchForm As Boolean = False
#End Region

    ''' <summary>
    ''' Runs once, before the first instance or shared member is used, so every form built
    ''' afterwards shares the same configured colors, font and icon. Missing or non-numeric settings
    ''' are swallowed inside each loader and leave Color.Empty, a Nothing font or a Nothing icon.
    ''' </summary>
    Shared Sub New()
        LoadForeColor()
        LoadBackColor()
        LoadFontDetails()
        LoadTitleBarColor()
        LoadIconImage()
    End Sub

#Region "Form Look and Feel"

#Region "Variables for Look and feel"
    ''' <summary>
    ''' Shared look-and-feel values loaded by the shared constructor and applied by
    ''' InitializeCustomizedItems and CustomInitializeComponent.
    ''' </summary>
    Private Shared mobjBackColor As Color
    Private Shared mobjForeColor As Color
    Private Shared mobjFont As Font
    Private Shared mobjTitleBarColor As Color
    Private Shared mobjImage As Image
    Private Shared mobjIcon As Icon
#End Region

#Region "/*--------Forms BackColor--------*/"
    ''' <summary>
    ''' Reads FormForeColorR, FormForeColorG and FormForeColorB as strings and converts each to an
    ''' integer. Every component starts at -1; a missing key or non-numeric text throws into the
    ''' empty Catch, which leaves that component and the ones after it at -1. The color is replaced
    ''' only when all three parsed: for example, R=10, G=20 and a missing B keeps mobjForeColor at
    ''' its old value, which is Color.Empty on first load. Each component must lie from 0 to 255 for
    ''' the Byte conversion.
    ''' </summary>
    Public Shared Sub LoadForeColor()
        Dim lintForeColorR As Integer = -1
        Dim lintForeColorG As Integer = -1
        Dim lintForeColorB As Integer = -1

        Dim objAppSettingsReader As AppSettingsReader
        objAppSettingsReader = New AppSettingsReader()

        Try
            lintForeColorR = -1
            lintForeColorG = -1
            lintForeColorB = -1

            lintForeColorR = CType(objAppSettingsReader.GetValue("FormForeColorR", GetType(String)), Integer)
            lintForeColorG = CType(objAppSettingsReader.GetValue("FormForeColorG", GetType(String)), Integer)
            lintForeColorB = CType(objAppSettingsReader.GetValue("FormForeColorB", GetType(String)), Integer)
        Catch ex As Exception
        End Try

        If lintForeColorR >= 0 AndAlso lintForeColorG >= 0 AndAlso lintForeColorB >= 0 Then
            mobjForeColor = Color.FromArgb(CType(lintForeColorR, Byte), CType(lintForeColorG, Byte), CType(lintForeColorB, Byte))
        End If
    End Sub

    ''' <summary>
    ''' Follows the same reading rules as LoadForeColor for the FormBackColor keys, but ends with an
    ''' early exit instead of a guarded assignment.
    ''' </summary>
    Public Shared Sub LoadBackColor()
        Dim lintBackColorR As Integer = -1
        Dim lintBackColorG As Integer = -1
        Dim lintBackColorB As Integer = -1

        Dim objAppSettingsReader As AppSettingsReader
        objAppSettingsReader = New AppSettingsReader()

        Try
            lintBackColorR = CType(objAppSettingsReader.GetValue("FormBackColorR", GetType(String)), Integer)
            lintBackColorG = CType(objAppSettingsReader.GetValue("FormBackColorG", GetType(String)), Integer)
            lintBackColorB = CType(objAppSettingsReader.GetValue("FormBackColorB", GetType(String)), Integer)
        Catch ex As Exception
        End Try

        ' Exits when any component stays -1, as when a key is missing; mobjBackColor then
        ' keeps Color.Empty.
        If lintBackColorR < 0 OrElse lintBackColorG < 0 OrElse lintBackColorB < 0 Then
            Exit Sub
        End If

        mobjBackColor = Color.FromArgb(CType(lintBackColorR, Byte), CType(lintBackColorG, Byte), CType(lintBackColorB, Byte))
    End Sub
#End Region

#Region "/*------Font Settings of Form------*/"
    ''' <summary>
    ''' Builds the shared font from FormFontFamily, FormFontSize in pixels and FormFontStyle, whose
    ''' integer is cast to the FontStyle flags, so 1 gives Bold and 3 gives Bold with Italic. A
    ''' missing key, a non-numeric value or a rejected font argument ends in the empty Catch and
    ''' leaves mobjFont unchanged, which is Nothing on first load.
    ''' </summary>
    Public Shared Sub LoadFontDetails()
        Dim lintFontSize As Integer
        Dim lintFontStyle As Integer

        Dim objAppSettingsReader As AppSettingsReader
        objAppSettingsReader = New AppSettingsReader()

        Try
            Dim lstrFontName As String
            lstrFontName = CType(objAppSettingsReader.GetValue("FormFontFamily", GetType(String)), String)
            lintFontSize = CType(objAppSettingsReader.GetValue("FormFontSize", GetType(String)), Integer)

            lintFontStyle = CType(objAppSettingsReader.GetValue("FormFontStyle", GetType(String)), Integer)

            mobjFont = New Font(lstrFontName, lintFontSize, CType(lintFontStyle, FontStyle), _
                GraphicsUnit.Pixel, Byte.Parse("0"))
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "/*------TitleBarColor------*/"
    ''' <summary>
    ''' Follows the same reading rules as LoadForeColor for the FormTitleBarColor keys; a partial or
    ''' missing setting keeps the previous color.
    ''' </summary>
    Public Shared Sub LoadTitleBarColor()
        Dim lintTitleBarColorR As Integer = -1
        Dim lintTitleBarColorG As Integer = -1
        Dim lintTitleBarColorB As Integer = -1

        Dim objAppSettingsReader As AppSettingsReader
        objAppSettingsReader = New AppSettingsReader()

        Try
            lintTitleBarColorR = -1
            lintTitleBarColorG = -1
            lintTitleBarColorB = -1

            lintTitleBarColorR = CType(objAppSettingsReader.GetValue("FormTitleBarColorR", GetType(String)), Integer)
            lintTitleBarColorG = CType(objAppSettingsReader.GetValue("FormTitleBarColorG", GetType(String)), Integer)
            lintTitleBarColorB = CType(objAppSettingsReader.GetValue("FormTitleBarColorB", GetType(String)), Integer)
        Catch ex As Exception
        End Try

        If lintTitleBarColorR >= 0 AndAlso lintTitleBarColorG >= 0 AndAlso lintTitleBarColorB >= 0 Then
            mobjTitleBarColor = Color.FromArgb(CType(lintTitleBarColorR, Byte), CType(lintTitleBarColorG, Byte), CType(lintTitleBarColorB, Byte))
        End If

    End Sub
#End Region

#Region " /*--------Icon Settings for the form--------*/ "
    ''' <summary>
    ''' Returns the base icon. Assigning through this property leaves the icon unchanged, so the
    ''' icon shown is the one CustomInitializeComponent sets through MyBase.Icon.
    ''' </summary>
    Public Property Icon() As System.Drawing.Icon
        Get
            Return MyBase.Icon
        End Get
        Set(ByVal Value As System.Drawing.Icon)
        End Set
    End Property

    ''' <summary>
    ''' Loads MyApp.ico and MyApp.gif by relative path, which resolves against the process's current
    ''' directory rather than the executable's folder. If the icon fails to load, the image is not
    ''' attempted; if only the image fails, the icon already loaded is kept.
    ''' </summary>
    Private Shared Sub LoadIconImage()
        'Creating Icon Object
        Dim objIcon As System.Drawing.Icon
        Try
            objIcon = New System.Drawing.Icon("MyApp.ico")
            mobjIcon = objIcon
            'Creating Animated Bitmap Object.
            mobjImage = System.Drawing.Image.FromFile("MyApp.gif")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shared icon given to each form during construction; changing it affects only forms built
    ''' afterwards.
    ''' </summary>
    Public Shared Property MyIcon() As System.Drawing.Icon
        Get
            Return mobjIcon
        End Get
        Set(ByVal Value As System.Drawing.Icon)
            mobjIcon = Value
        End Set
    End Property
#End Region

#End Region

    Public Shared Property ShowFormBackColor() As Boolean
        Get
            Return mblnShowFormBackColor
        End Get
        Set(ByVal Value As Boolean)
            mblnShowFormBackColor = Value
        End Set
    End Property

    Public Property is_SearchForm() As Boolean
        Get
            Return mIsSearchForm
        End Get
        Set(ByVal Value As Boolean)
            mIsSearchForm = Value
        End Set
    End Property

    Public Property Is_MultiFormOwner() As Boolean
        Get
            Return mblnIsMultiFormOwner
        End Get
        Set(ByVal Value As Boolean)
            mblnIsMultiFormOwner = Value
        End Set
    End Property

    Public Property SetMultiFrmOnwer() As cmpForm
        Get
            Return mMultiFormOwnerChild
        End Get
        Set(ByVal Value As cmpForm)
            mMultiFormOwnerChild = Value
        End Set
    End Property

    ''' <summary>
    ''' Public accessors for the tabPag and tabCtrl fields. Activated selects tabPag in tabCtrl and
    ''' HideTab removes it, so both need to be set for the tab to follow the form.
    ''' </summary>
    Public Property TabPags() As cmpTabPage
        Get
            Return tabPag
        End Get
        Set(ByVal Value As cmpTabPage)
            tabPag = Value
        End Set
    End Property

    Public WriteOnly Property TabCtrls() As cmpTabControl
        Set(ByVal Value As cmpTabControl)
            tabCtrl = Value
        End Set
    End Property


    Public tabCtrl As cmpTabControl
    Public tabPag As cmpTabPage

    ''' <summary>
    ''' Marks a popup linked to a main window: it changes how MdiParent is stored on Mono, routes
    ''' menu clicks to Owner, and keeps the form in Normal state on resize.
    ''' </summary>
    Public Property IS_MWLinked() As Boolean
        Get
            Return showcntrlintab
        End Get
        Set(ByVal Value As Boolean)
            showcntrlintab = Value
        End Set
    End Property

    Public Property IS_DockObjReq() As Boolean
        Get
            Return DockObjReq
        End Get
        Set(ByVal Value As Boolean)
            DockObjReq = Value
        End Set
    End Property

    Public Property IS_OpenInTab() As Boolean
        Get
            Return OpenInTab
        End Get
        Set(ByVal Value As Boolean)
            OpenInTab = Value
        End Set
    End Property

    Public Property IS_ALWAYS_MAXIMIZED() As Boolean
        Get
            Return ALWAYS_MAXIMIZED
        End Get
        Set(ByVal Value As Boolean)
            ALWAYS_MAXIMIZED = Value
        End Set
    End Property

    ''' <summary>
    ''' Accepts a value only while InitializeComponent runs, and then raises BackColorChanged itself
    ''' when the color actually differed. Afterwards assignments are ignored and the getter keeps
    ''' returning the configured color.
    ''' </summary>
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            'To enable inheritance from menu backcolor changes
            Dim lblnChanged As Boolean
            lblnChanged = False
            If mblnInitializeComponent Then
                If Not MyBase.BackColor.Equals(Value) Then lblnChanged = True
                MyBase.BackColor = Value
            End If
            If lblnChanged Then MyBase.OnBackColorChanged(EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same gate as BackColor but raises no extra change event.
    ''' </summary>
    Public Overrides Property ForeColor() As System.Drawing.Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            'To enable inheritance from menu backcolor changes
            If mblnInitializeComponent Then MyBase.ForeColor = Value
        End Set
    End Property

    Public Overrides Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            'To enable inheritance from menu backcolor changes
            If mblnInitializeComponent Then MyBase.Font = Value
        End Set
    End Property

#Region "/*------Initialising the Customized Items on the form------*/"
    ''' <summary>
    ''' Applies the configured colors and font, then turns the control box on, which the Text setter
    ''' needs before it accepts captions. It sets the shared icon through MyBase because the Icon
    ''' property ignores assignments, and finally builds the context menu for this form's type.
    ''' </summary>
    Private Sub CustomInitializeComponent()
        InitializeCustomizedItems()
        Me.ControlBox = True
        MyBase.Icon = mobjIcon
        LoadContextMenu()
    End Sub

    ''' <summary>
    ''' Writes through MyBase to bypass the gated overrides. An unloaded color is Color.Empty and an
    ''' unloaded font is Nothing, which the base properties treat as a reset to their defaults.
    ''' </summary>
    Private Sub InitializeCustomizedItems()
        If mblnShowFormBackColor Then
            MyBase.BackColor = mobjBackColor
        Else
            MyBase.BackColor = System.Drawing.SystemColors.Control
        End If
        MyBase.ForeColor = mobjForeColor
        MyBase.Font = mobjFont
    End Sub
#End Region


#Region "ControlBox / Hide the Title Bar"

    ''' <summary>
    ''' While ControlBox is False the caption is frozen, since an empty caption with no control box
    ''' is what keeps the title bar hidden. An empty or Nothing value (Nothing compares equal to an
    ''' empty string in Visual Basic) clears the shown caption but keeps mstrMyText for
    ''' HideTitleBarFunc to restore.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
            If Not ControlBox Then
                Exit Property
            End If
            If Not Value = "" Then
                mstrMyText = Value
                MyBase.Text = Value
            Else
                MyBase.Text = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' Sets the saved and the shown caption together, bypassing the ControlBox check in Text.
    ''' </summary>
    Public Property MyText() As String
        Get
            Return mstrMyText
        End Get
        Set(ByVal Value As String)
            mstrMyText = Value
            MyBase.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Form.ToString gives the full type name, a comma and the caption, for example
    ''' "MyApp.OrderForm, Text: Orders". Splitting on commas and keeping part zero returns
    ''' MyApp.OrderForm, and commas inside the caption do not change that result.
    ''' </summary>
    Public Overrides Function ToString() As String
        Try
            Dim lstrToolString() As String
            lstrToolString = MyBase.ToString().Split(New Char() {","c})
            Return lstrToolString(0).Trim()
        Catch ex As Exception
            Return MyBase.ToString()
        End Try
    End Function

    ''' <summary>
    ''' True shows the title bar: it turns ControlBox on, restores the saved caption and reduces the
    ''' height by 20. False saves the caption, clears it with ControlBox off to hide the bar, and
    ''' adds 20, so a height of 300 becomes 320. Calls need to alternate: two False calls in a row
    ''' overwrite the saved caption with the empty one and add 40 in all.
    ''' </summary>
    Public Sub HideTitleBarFunc(ByVal pblnHideTitleBar As Boolean)
        Me.ControlBox = pblnHideTitleBar

        If pblnHideTitleBar = False Then
            mstrMyText = MyBase.Text
            MyBase.Text = ""
            Me.Height = Me.Height + 20
        Else
            MyBase.Text = mstrMyText
            Me.Height = Me.Height - 20
        End If

    End Sub
#End Region

#Region "/*----Shows/ Hides an Tabpage on the MDI-----*/"
    ''' <summary>
    ''' Keeps the MDI parent's tab strip in step with the active child: it selects this form's page
    ''' and makes the tab control visible again if HideTab had hidden it. Forms without a page or
    ''' tab control are left alone, and any error is swallowed.
    ''' </summary>
    Private Sub cmpForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            If Me.IsMdiChild Then
                If Not (tabCtrl Is Nothing) Then
                    If tabPag Is Nothing Then Exit Sub
                    tabCtrl.SelectedTab = tabPag
                    If Not (tabCtrl.Visible) Then
                        tabCtrl.Visible = True
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
#End Region

#Region "/*------Saving position and  Size of forms------*/"
    ''' <summary>
    ''' Appends a separator line and the message to ApiError.txt in the startup folder and returns
    ''' True on success. The Finally block flushes and closes the writer even when WriteLine fails.
    ''' </summary>
    Private Shared Function LogErrorInApi(ByVal pstrError As String) As Boolean
        Dim objFile As System.IO.StreamWriter
        Try
            objFile = New System.IO.StreamWriter(System.Windows.Forms.Application.StartupPath + "\ApiError.txt", True)
            objFile.WriteLine("**************************************************************************")
            objFile.WriteLine(pstrError)
            Return True
        Catch Ex As Exception
            Return False
        Finally
            If Not objFile Is Nothing Then
                objFile.Flush()
                objFile.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Shadows the base WindowState, so only calls made through a cmpForm reference reach it. With
    ''' ALWAYS_MAXIMIZED set, any requested state becomes Maximized. A request for Minimized still
    ''' records the bounds through SetFormDetails.
    ''' </summary>
    Public Property WindowState() As System.Windows.Forms.FormWindowState
        Get
            Return MyBase.WindowState
        End Get
        Set(ByVal Value As System.Windows.Forms.FormWindowState)
            If ALWAYS_MAXIMIZED Then
                If Not MyBase.WindowState = FormWindowState.Maximized Then
                    MyBase.WindowState = FormWindowState.Maximized
                End If
            Else
                MyBase.WindowState = Value
            End If
            If Value = FormWindowState.Minimized Then SetFormDetails()
        End Set
    End Property

    ''' <summary>
    ''' Restores or records this form's bounds in the shared FormDetails table, keyed by the trimmed
    ''' upper-case Name, so ordersForm becomes ORDERSFORM. A known entry sets a Manual start
    ''' position and applies its location and size only in Normal state. An unknown form records its
    ''' current bounds. Both the applying and the recording set SizeNPositionSet, which
    ''' OnVisibleChanged requires before it saves.
    ''' </summary>
    Private Sub SetFormDetails()
        Try
            If FormDetails.SaveWindowsLocationAndSize Then
                Dim lstrFormName As String
                lstrFormName = UCase(Me.Name.Trim())
                If FormDetails.WindowsLocationAndSize Is Nothing Then _
                            FormDetails.WindowsLocationAndSize = New Hashtable()

                If FormDetails.WindowsLocationAndSize.ContainsKey(lstrFormName) Then
                    Me.StartPosition = FormStartPosition.Manual
                    Dim objWindowLocationAndSize As WindowLocationAndSize
                    objWindowLocationAndSize = CType(FormDetails.WindowsLocationAndSize.Item(lstrFormName), _
                        WindowLocationAndSize)
                    If Me.WindowState = FormWindowState.Normal Then
                        Me.Location = objWindowLocationAndSize.Location
                        Me.Size = objWindowLocationAndSize.Size
                        Me.SizeNPositionSet = True
                    End If
                Else
                    Try
                        Dim objBounds As Rectangle = Me.Bounds
                        ' A minimized form's Bounds are its iconic rectangle, so RestoreBounds
                        ' gives the size it will return to.
                        If Me.WindowState = FormWindowState.Minimized Then objBounds = Me.RestoreBounds
                        FormDetails.WindowsLocationAndSize.Add(lstrFormName, _
                        New WindowLocationAndSize(lstrFormName, _
                                objBounds.X, objBounds.Y, _
                                objBounds.Width, objBounds.Height))
                        Me.SizeNPositionSet = True
                    Catch ex As Exception
                        Debug.WriteLine("Error in Adding Form Details : " & ex.Message)
                    End Try
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in SetFormDetails from in CMPForm ")
        End Try
    End Sub

    ''' <summary>
    ''' Runs when a form hides. It updates the stored entry with the current location and size and
    ''' flags StateChanged, except while the form is minimized, so a minimized rectangle is never
    ''' stored; a form with no entry gets a new one.
    ''' </summary>
    Private Sub SaveFormDetails()
        If FormDetails.SaveWindowsLocationAndSize Then

            Dim lstrFormName As String
            lstrFormName = UCase(Me.Name)
            If FormDetails.WindowsLocationAndSize Is Nothing Then _
                        FormDetails.WindowsLocationAndSize = New Hashtable()

            If FormDetails.WindowsLocationAndSize.ContainsKey(lstrFormName) Then
                Dim objWindowLocationAndSize As WindowLocationAndSize
                objWindowLocationAndSize = CType(FormDetails.WindowsLocationAndSize.Item(lstrFormName), _
                WindowLocationAndSize)
                If Not (Me.WindowState = FormWindowState.Minimized) Then
                    objWindowLocationAndSize.Location = Me.Location
                    objWindowLocationAndSize.Size = Me.Size
                    objWindowLocationAndSize.StateChanged = True
                End If
            Else
                Try
                    FormDetails.WindowsLocationAndSize.Add(lstrFormName, _
                    New WindowLocationAndSize(lstrFormName, Me.Location.X, Me.Location.Y, _
                            Me.Width, Me.Height))
                Catch ex As Exception
                    Debug.WriteLine("Error in Adding Window deails : " & ex.Message)
                End Try
            End If
        End If
    End Sub


    ''' <summary>
    ''' Set once bounds have been applied or recorded; saving on hide happens only after that.
    ''' </summary>
    Private mblnSizeNPositionSet As Boolean
    Private mblnAllowWinStateSave As Boolean = False
    ''' <summary>
    ''' While AllowWinStateSave is False no bounds are saved or restored.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        ' Hiding saves bounds once they are established; showing restores them when saving is
        ' enabled and otherwise centers the form. The branches test the new Visible value, and the
        ' base handler runs last, so VisibleChanged subscribers see the adjusted bounds.
        If mblnAllowWinStateSave Then
            If FormDetails.SaveWindowsLocationAndSize AndAlso _
                    Me.Visible = False AndAlso Me.SizeNPositionSet = True Then
                Me.SaveFormDetails()
            ElseIf FormDetails.SaveWindowsLocationAndSize AndAlso Me.Visible Then
                SetFormDetails()
            ElseIf Me.Visible Then
                Me.StartPosition = FormStartPosition.CenterScreen
            End If
        End If
        MyBase.OnVisibleChanged(e)
    End Sub
#End Region

    ''' <summary>
    ''' Shared menu definitions: each outer key is a form type name, and each value is a Hashtable
    ''' whose keys are numeric Shortcut values and whose values are late-bound objects exposing
    ''' Actionid, FunctionName and Name.
    ''' </summary>
    Private Shared mobjFormsHash As Hashtable
    Public Shared Property FormsHash() As Hashtable
        Get
            Return mobjFormsHash
        End Get
        Set(ByVal Value As Hashtable)
            mobjFormsHash = Value
        End Set
    End Property

    ''' <summary>
    ''' Shared lookup for GetValue: upper-case form names map to tables keyed by upper-case column
    ''' names.
    ''' </summary>
    Private Shared mobjFormColumnHash As Hashtable
    Public Shared Property FormColumnHash() As Hashtable
        Get
            Return mobjFormColumnHash
        End Get
        Set(ByVal Value As Hashtable)
            mobjFormColumnHash = Value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the context menu from this type's entry in FormsHash, matched by the type name
    ''' exactly as written, not upper-cased. Any existing menu is dropped first and a new one is
    ''' created at the first entry, so a type with an empty table ends up with no menu. Each key
    ''' becomes the item's shortcut: key 131137 is Shortcut.CtrlA, that is Control 131072 plus 65
    ''' for A. A non-numeric key ends the loop in the Catch but keeps the items added so far. Items
    ''' follow Hashtable order, which is not insertion order.
    ''' </summary>
    Private Sub LoadContextMenu()
        If mobjFormsHash Is Nothing OrElse mobjFormsHash.Count <= 0 Then Exit Sub
        Try
            Dim objFormsHash As Hashtable
            objFormsHash = CType(mobjFormsHash.Item(Me.GetType().Name), Hashtable)
            If Not objFormsHash Is Nothing Then
                If Not MyBase.ContextMenu Is Nothing Then
                    MyBase.ContextMenu = Nothing
                End If
                Dim lobjMenuEn As IDictionaryEnumerator
                Dim lobjMenuItem As ActionMaster
                lobjMenuEn = objFormsHash.GetEnumerator()
                While lobjMenuEn.MoveNext
                    lobjMenuItem = New ActionMaster

                    ' Late-bound member access, so each value must expose these members at run
                    ' time.
                    lobjMenuItem.ActionID = CLng(lobjMenuEn.Value.Actionid)
                    lobjMenuItem.FunctionName = CStr(lobjMenuEn.Value.FunctionName)
                    lobjMenuItem.Name = CStr(lobjMenuEn.Value.Name)

                    Dim shrtMenuKey As String = CStr(lobjMenuEn.Key)

                    If MyBase.ContextMenu Is Nothing Then MyBase.ContextMenu = New System.Windows.Forms.ContextMenu()
                    Dim objMenu As System.Windows.Forms.MenuItem = _
                    New System.Windows.Forms.MenuItem(lobjMenuItem.Name, AddressOf MyMenuOnClick, _
                    CType(CInt(shrtMenuKey), System.Windows.Forms.Shortcut))
                    MyBase.ContextMenu.MenuItems.Add(objMenu)
                    shrtMenuKey = ""
                End While
                objFormsHash = Nothing
                lobjMenuEn = Nothing
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in cmpForm:OnLoad : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Routes a click in a fixed order. An MDI parent, or the popup parent kept on Mono, gets
    ''' CallKeyMappedFunction with a KeyEventArgs built from the item's shortcut. Otherwise a linked
    ''' popup with no multi-form owner sends the same call, plus itself, to its Owner. Otherwise the
    ''' multi-form owner's MenuOnClick receives both. Only the third call lets exceptions escape.
    ''' </summary>
    Private Sub MyMenuOnClick(ByVal sender As Object, ByVal e As EventArgs)
        If Not Me.MdiParent Is Nothing Then
            If Not sender Is Nothing Then
                Try
                    Me.MdiParent.GetType().InvokeMember("CallKeyMappedFunction", _
                System.Reflection.BindingFlags.InvokeMethod, Nothing, _
                Me.MdiParent, New Object() {New KeyEventArgs(CType(sender, MenuItem).Shortcut)})
                Catch ex As Exception
                    Debug.WriteLine("Error in MyMenuOnClick : " + ex.Message)
                End Try
            End If
        ElseIf IS_MWLinked AndAlso Me.SetMultiFrmOnwer Is Nothing Then
            Try

                Me.Owner.GetType().InvokeMember("CallKeyMappedFunction", _
            System.Reflection.BindingFlags.InvokeMethod, Nothing, _
            Me.Owner, New Object() {New KeyEventArgs(CType(sender, MenuItem).Shortcut), Me})
            Catch ex As Exception
                Debug.WriteLine("Error in MyMenuOnClick : " + ex.Message)
            End Try
        ElseIf Not Me.SetMultiFrmOnwer Is Nothing Then
            Me.SetMultiFrmOnwer.GetType().InvokeMember("MenuOnClick", _
            System.Reflection.BindingFlags.InvokeMethod, Nothing, _
            Me.SetMultiFrmOnwer, New Object() {New KeyEventArgs(CType(sender, MenuItem).Shortcut), Me})
        End If
    End Sub

    ''' <summary>
    ''' Looks up a value by form name and column name. Both are upper-cased and the column is also
    ''' trimmed; an omitted form name uses this type's name. For example, GetValue(" custid ") on a
    ''' form of type OrderForm reads mobjFormColumnHash("ORDERFORM")("CUSTID"). A blank column, a
    ''' missing table, a missing key or any error returns Nothing.
    ''' </summary>
    Public Function GetValue(ByVal pstrCommonColumnName As String, Optional ByVal pstrFormName As String = "") As Object
        Try
            If Not pstrCommonColumnName Is Nothing AndAlso _
                    pstrCommonColumnName.Trim.Length > 0 Then
                If Not mobjFormColumnHash Is Nothing Then
                    Dim objHash As Hashtable
                    If pstrFormName = "" Then
                        objHash = CType(mobjFormColumnHash(Me.GetType().Name.ToUpper()), Hashtable)
                    Else
                        objHash = CType(mobjFormColumnHash(UCase(pstrFormName)), Hashtable)
                    End If

                    If Not objHash Is Nothing Then
                        Return objHash(pstrCommonColumnName.Trim.ToUpper())
                    End If
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in GetValue : " + ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Searches the control tree depth-first, in collection order, for the first control whose type
    ''' is exactly ListView. A derived list view does not match, but its child controls are still
    ''' searched. Returns Nothing when none is found.
    ''' </summary>
    Public Function GetListView(ByVal pobjControls As Control.ControlCollection) As System.Windows.Forms.ListView
        Try
            Dim lobjControl As Control
            For Each lobjControl In pobjControls
                If lobjControl.GetType() Is GetType(System.Windows.Forms.ListView) Then
                    Return CType(lobjControl, System.Windows.Forms.ListView)
                ElseIf Not lobjControl.Controls Is Nothing AndAlso lobjControl.Controls.Count > 0 Then
                    Dim lobjListView As System.Windows.Forms.ListView = GetListView(lobjControl.Controls)
                    If Not lobjListView Is Nothing Then Return lobjListView
                End If
            Next
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the text in the column whose header matches pstrColumnHeader, ignoring case and
    ''' surrounding spaces. With check boxes and exactly one checked item, that item is used;
    ''' otherwise the single selected item is used. Zero or several items, no matching header, a
    ''' null list view, or a row with fewer subitems than the column index all give Nothing.
    ''' </summary>
    Public Function GetSelectedValue(ByVal pstrColumnHeader As String, ByRef lobjListView As System.Windows.Forms.ListView) As String
        Try
            If Not pstrColumnHeader Is Nothing Then
                Dim objColumnHead As ColumnHeader
                If lobjListView.CheckBoxes Then
                    If lobjListView.CheckedItems.Count = 1 Then
                        For Each objColumnHead In lobjListView.Columns
                            If objColumnHead.Text.Trim().ToUpper = _
                                pstrColumnHeader.Trim().ToUpper Then
                                Return lobjListView.CheckedItems.Item(0).SubItems(objColumnHead.Index).Text
                            End If
                        Next
                    End If
                End If
                If lobjListView.SelectedItems.Count = 1 Then
                    For Each objColumnHead In lobjListView.Columns
                        If objColumnHead.Text.Trim().ToUpper = _
                            pstrColumnHeader.Trim().ToUpper Then
                            Return lobjListView.SelectedItems.Item(0).SubItems(objColumnHead.Index).Text
                        End If
                    Next
                End If
            End If

            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Property SizeNPositionSet() As Boolean
        Get
            Return mblnSizeNPositionSet
        End Get
        Set(ByVal Value As Boolean)
            mblnSizeNPositionSet = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be True before the form's visibility changes for OnVisibleChanged to save, restore or
    ''' center it; it is False by default.
    ''' </summary>
    Public Property AllowWinStateSave() As Boolean
        Get
            Return mblnAllowWinStateSave
        End Get
        Set(ByVal Value As Boolean)
            mblnAllowWinStateSave = Value
        End Set
    End Property

    ''' <summary>
    ''' Each read rebuilds the menu from FormsHash before returning it. For a type with an entry, a
    ''' menu assigned through the setter is therefore replaced on the next read; types without an
    ''' entry keep what was set.
    ''' </summary>
    Public Overrides Property ContextMenu() As System.Windows.Forms.ContextMenu
        Get
            Call LoadContextMenu()
            Return MyBase.ContextMenu
        End Get
        Set(ByVal Value As System.Windows.Forms.ContextMenu)
            MyBase.ContextMenu = Value
        End Set
    End Property

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>
    ''' On Mono, holds the parent of a linked popup instead of making the popup an MDI child; the
    ''' MdiParent getter returns it first.
    ''' </summary>
    Private mfrmPopupParent As Form
    ''' <summary>
    ''' Mono cannot take a shown form out of the MDI area, as AddTabPage does with a popup
    ''' (IS_MWLinked): its old window stays and the MDI handlers left on it fail. There a popup is
    ''' never made an MDI child; the parent is kept for ShowTab, and the form stays off the taskbar
    ''' from the start.
    ''' </summary>
    Public Shadows Property MdiParent() As Form
        Get
            If Not mfrmPopupParent Is Nothing Then Return mfrmPopupParent
            Return MyBase.MdiParent
        End Get
        Set(ByVal Value As Form)
            ' Type.GetType("Mono.Runtime") resolves only on the Mono runtime, so on .NET Framework
            ' every form takes the base MdiParent path.
            If IS_MWLinked AndAlso Not Type.GetType("Mono.Runtime") Is Nothing Then
                mfrmPopupParent = Value
                If Not Value Is Nothing Then ShowInTaskbar = False
            Else
                MyBase.MdiParent = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Runs the tab set-up first, then the optional docking manager. DoEvents runs only when input
    ''' is queued, so pending clicks and keys are handled while the Load handler is still running.
    ''' </summary>
    Private Sub cmpForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowTab()
        If Me.DockObjReq Then SetDockDetails()
        If GetInputState() <> 0 Then Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Creates an IDE-style docking manager for this form and, through OnContextMenu, cancels every
    ''' context menu it would show.
    ''' </summary>
    Private Sub SetDockDetails()
        dockmanger = New Crownwood.Magic.Docking.DockingManager(Me, Crownwood.Magic.Common.VisualStyle.IDE)
        AddHandler dockmanger.ContextMenu, AddressOf OnContextMenu
    End Sub

    Sub OnContextMenu(ByVal pm As Crownwood.Magic.Menus.PopupMenu, ByVal cea As System.ComponentModel.CancelEventArgs)
        ' Stop the context menu being displayed
        cea.Cancel = True
    End Sub

    ''' <summary>
    ''' Removes this form's tab page before the form closes, then handles queued input the same way
    ''' Load does.
    ''' </summary>
    Private Sub cmpForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        HideTab()
        If GetInputState() <> 0 Then Application.DoEvents()
    End Sub

#Region "/*-----New Tabpage On the MDI parent containing the form------*/"
    ''' <summary>
    ''' Uses the shadowed MdiParent, so on Mono a linked popup also reaches AddTabPage. Setting
    ''' Normal goes through the shadowed WindowState, so ALWAYS_MAXIMIZED still wins. AddTabPage is
    ''' found by reflection among the public and non-public, instance and static members declared on
    ''' the parent's own type, and it receives this form and False. With OpenInTab off, the form
    ''' becomes a sizable tool window without maximize or minimize boxes. Any failure, including a
    ''' parent without AddTabPage, is swallowed.
    ''' </summary>
    Private Sub ShowTab()
        Try
            If Not MdiParent Is Nothing Then

                WindowState = FormWindowState.Normal
                Me.TopMost = False
                If OpenInTab Then
                    MdiParent.GetType().InvokeMember("AddTabPage", _
                        System.Reflection.BindingFlags.InvokeMethod Or System.Reflection.BindingFlags.DeclaredOnly Or _
                        System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Static Or _
                        System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic, Nothing, _
                    MdiParent, New Object() {Me, False})
                Else
                    Me.MaximizeBox = False
                    Me.MinimizeBox = False
                    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
                End If

            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Acts only for a real MDI child that still has a page. The tab control's selected index is
    ''' read before removal and picks the page to select next: with four pages and index 2 selected,
    ''' removal leaves three and selects index 1, while a selected index of 0 selects 0. The page is
    ''' disposed, TabPags is cleared, and the tab control is hidden once it has no child controls.
    ''' Errors are shown in a message box.
    ''' </summary>
    Private Sub HideTab()
        Try
            If Me.IsMdiChild AndAlso Not IsNothing(tabPag) Then

                If Not tabPag.Parent Is Nothing AndAlso Not _
                    CType(tabPag.Parent, System.Windows.Forms.TabControl).TabPages Is Nothing Then
                    If CType(tabPag.Parent, System.Windows.Forms.TabControl) Is Nothing Then Exit Sub

                    Dim lintSelectedIndex As Integer = _
                                        CType(tabPag.Parent, System.Windows.Forms.TabControl).SelectedIndex
                    CType(tabPag.Parent, System.Windows.Forms.TabControl).TabPages.Remove(tabPag)
                    tabPag.Dispose()
                    TabPags = Nothing
                    If Not tabCtrl.HasChildren Then
                        tabCtrl.Visible = False
                    End If

                    If tabCtrl.TabPages.Count > 0 Then
                        If lintSelectedIndex > 0 Then
                            If tabCtrl.TabPages.Count >= lintSelectedIndex Then
                                tabCtrl.SelectedIndex = lintSelectedIndex - 1
                            Else
                                tabCtrl.SelectedIndex = lintSelectedIndex
                            End If
                        Else
                            tabCtrl.SelectedIndex = 0
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the current process is named devenv, in any letter case.
    ''' </summary>
    Private Function IsInDesignerMode() As Boolean
        Dim ProcessName As String = System.Diagnostics.Process.GetCurrentProcess().ProcessName
        If ProcessName.Trim().ToUpper = "DEVENV" Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Returns a linked popup with no multi-form owner to Normal on every resize, through the
    ''' shadowed WindowState, before the base handler runs; with ALWAYS_MAXIMIZED set it is
    ''' maximized instead.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        If Me.IS_MWLinked AndAlso Me.SetMultiFrmOnwer Is Nothing Then _
            Me.WindowState = FormWindowState.Normal
        MyBase.OnResize(e)
    End Sub

End Class
