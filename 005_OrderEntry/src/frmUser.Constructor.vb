Imports Search.frmUserSearch
Imports GUI

''' <summary>
''' Start You can write your development code below.
''' </summary>
''' <remarks></remarks>
Partial Public Class frmUser
    Inherits cmpForm
#Region "Constructors"
    ''' <summary>
    ''' InitializeComponentCustom must come after InitializeComponent, because the designer call is
    ''' what creates the controls it may touch.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeComponentCustom()

    End Sub
#End Region

#Region "Dispose Function"

    ''' <summary>
    ''' Please don not change this function
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, not when the finalizer
        ' runs.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base form always gets to release its own resources.
        MyBase.Dispose(disposing)
    End Sub

#End Region
    ''' <summary>
    ''' Field initializers run before the constructor body, so this search form already exists when
    ''' InitializeComponent runs.
    ''' </summary>
    Private mobjFrmUserSearch As New Search.frmUserSearch
    ''' <summary>
    ''' Upper bound 17 in Visual Basic gives 18 slots, indexed 0 through 17; any index above 17
    ''' throws IndexOutOfRangeException.
    ''' </summary>
    Private marrIds(17) As String
End Class
