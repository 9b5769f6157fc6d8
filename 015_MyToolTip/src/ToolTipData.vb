' Holds one tooltip row as read by the controller. It records where the tip belongs (project,
' form, control), what it shows (title, text, icon, font, colors, width, style) and how it behaves
' (visible time, delay, on-demand help character, exclusion). Every property is a plain get and
' set over its own field with no checks, so values stay exactly as the loader assigned them.
Option Strict On
Imports System.Windows.Forms
Imports System.Drawing
Public Class ToolTipData
''' <summary>
''' Numbered from 0: the IconType column is cast straight to this enum, so 0 is no icon and 3 is
''' error. Any other number is stored unchecked.
''' </summary>
Enum ttIconType
    TTNoIcon
    TTIconInfo
    TTIconWarning
    TTIconError
End Enum
''' <summary>
''' Style column: 0 is standard and 1 is balloon; other numbers are stored unchecked.
''' </summary>
Enum  ttStyleEnum
    TTStandard
    TTBalloon
End Enum
#Region "Variable Declarations"
Private mstrProjectName As String
Private mstrFormName As String
Private mstrControlName As String
Private mintBackColor As Integer
Private mstrTitle As String
Private mintForeColor As Integer
Private mobjIconType As ttIconType
Private mblnCentered As Boolean
Private mobjStyle As ttStyleEnum
Private mstrTipText As String
Private mintVisibleTime As Integer
Private mintDelayTime As Integer
Private mblnPopupOnDemand As Boolean
''' <summary>
''' Compared with KeyPressEventArgs.KeyChar to decide when an on-demand tip appears.
''' </summary>
Private mchrHelpChar As Char
Private mintWidth As Integer
Private mintlTTHwnd As Integer
Private mobjTipFont As Font
Private mintlParentHwnd As Integer
Private mblnExclude As Boolean
#End Region
#Region "Property Setting and Getting"
Public Property ProjectName() As String
    Get
        Return mstrProjectName
    End Get
    Set(ByVal Value As String)
        mstrProjectName = Value
    End Set
End Property
Public Property FormName() As String
    Get
        Return mstrFormName
    End Get
    Set(ByVal Value As String)
        mstrFormName = Value
    End Set
End Property
Public Property ControlName() As String
    Get
        Return mstrControlName
    End Get
    Set(ByVal Value As String)
        mstrControlName = Value
    End Set
End Property
Public Property Title() As String
    Get
        Return mstrTitle
    End Get
    Set(ByVal Value As String)
        mstrTitle = Value
    End Set
End Property
Public Property TipText() As String
    Get
        Return mstrTipText
    End Get
    Set(ByVal Value As String)
        mstrTipText = Value
    End Set
End Property
Public Property IconType() As ttIconType
    Get
        Return mobjIconType
    End Get
    Set(ByVal Value As ttIconType)
        mobjIconType = Value
    End Set
End Property
Public Property Style() As ttStyleEnum
    Get
        Return mobjStyle
    End Get
    Set(ByVal Value As ttStyleEnum)
        mobjStyle = Value
    End Set
End Property
Public Property Centered() As Boolean
    Get
        Return mblnCentered
    End Get
    Set(ByVal Value As Boolean)
        mblnCentered = Value
    End Set
End Property
''' <summary>
''' Filled from the database column named Width.
''' </summary>
Public Property TooltipWidth() As Integer
    Get
        Return mintWidth
    End Get
    Set(ByVal Value As Integer)
        mintWidth = Value
    End Set
End Property
''' <summary>
''' Colors stay plain Integers from the database; nothing here converts them to Color.
''' </summary>
Public Property ForeColor() As Integer
    Get
        Return mintForeColor
    End Get
    Set(ByVal Value As Integer)
        mintForeColor = Value
    End Set
End Property
Public Property BackColor() As Integer
    Get
        Return mintBackColor
    End Get
    Set(ByVal Value As Integer)
        mintBackColor = Value
    End Set
End Property
Public Property TipFont() As Font
    Get
        Return mobjTipFont
    End Get
    Set(ByVal Value As Font)
        mobjTipFont = Value
    End Set
End Property
''' <summary>
''' Milliseconds, used as the timer interval that removes an on-demand popup.
''' </summary>
Public Property VisibleTime() As Integer
    Get
        Return mintVisibleTime
    End Get
    Set(ByVal Value As Integer)
        mintVisibleTime = Value
    End Set
End Property
Public Property DelayTime() As Integer
    Get
        Return mintDelayTime
    End Get
    Set(ByVal Value As Integer)
        mintDelayTime = Value
    End Set
End Property
''' <summary>
''' When True, the controller registers the control for KeyPress instead of creating the balloon at
''' once.
''' </summary>
Public Property PopupOnDemand() As Boolean
    Get
        Return mblnPopupOnDemand
    End Get
    Set(ByVal Value As Boolean)
        mblnPopupOnDemand = Value
    End Set
End Property
Public Property HelpChar() As Char
    Get
        Return mchrHelpChar
    End Get
    Set(ByVal Value As Char)
        mchrHelpChar = Value
    End Set
End Property
''' <summary>
''' When True, the controller attaches nothing to this control.
''' </summary>
Public Property Exclude() As Boolean
    Get
        Return mblnExclude
    End Get
    Set(ByVal Value As Boolean)
        mblnExclude = Value
    End Set
End Property
#End Region
End Class
