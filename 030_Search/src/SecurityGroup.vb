''' <summary>
''' A security group as frmSecurityGroupDetails lists it: the row shows the group's name and
''' keeps its id, row state and the type of the user who made it.
''' </summary>
Public Class SecurityGroup
    Inherits System.Windows.Forms.ListViewItem
    Private mstrSecurityGroupId As String
    Private mstrRowstate As String
    Private mstrSecurityGroupType As String

    Public Sub New(ByVal pstrSecurityGroupId As String, ByVal pstrSecurityGroupName As String, ByVal pstrRowstate As String, ByVal pstrSecurityGroupType As String)
        MyBase.New(pstrSecurityGroupName)
        mstrSecurityGroupId = pstrSecurityGroupId
        mstrRowstate = pstrRowstate
        mstrSecurityGroupType = pstrSecurityGroupType
    End Sub

    Public ReadOnly Property SecurityGroupId() As String
        Get
            Return mstrSecurityGroupId
        End Get
    End Property
    Public Property SecurityGroupName() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property
    Public Property Rowstate() As String
        Get
            Return mstrRowstate
        End Get
        Set(ByVal Value As String)
            mstrRowstate = Value
        End Set
    End Property
    Public ReadOnly Property SecurityGroupType() As String
        Get
            Return mstrSecurityGroupType
        End Get
    End Property
End Class
