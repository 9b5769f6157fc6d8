' Represents one employee as a list-view row, holding the employee's identifiers, names, status
' and login id with the row, and showing the back-office id and first name as the row text.
Option Explicit On
Option Strict On


Friend Class EmployeeItem
    Inherits ListViewItem
#Region "Declaration"
    Private mstrUSId As String
    Private mstrFname As String
    Private mstrLname As String
    ''' <summary>
    ''' Status is not set by the constructor and stays Nothing until it is assigned through the
    ''' property.
    ''' </summary>
    Private mstrStatus As String
    Private mstrLoginId As String
    Private mstrBackOfficeId As String
#End Region

#Region "Properties"
    Public Property USId() As String
        Get
            USId = mstrUSId
        End Get
        Set(ByVal pstrUSId As String)
            mstrUSId = pstrUSId
        End Set
    End Property
    Public Property FName() As String
        Get
            FName = mstrFname
        End Get
        Set(ByVal pstrFname As String)
            mstrFname = pstrFname
        End Set
    End Property
    Public Property LName() As String
        Get
            LName = mstrLname
        End Get
        Set(ByVal pstrLname As String)
            mstrLname = pstrLname
        End Set
    End Property
    Public Property Status() As String
        Get
            Status = mstrStatus
        End Get
        Set(ByVal Value As String)
            mstrStatus = Value
        End Set
    End Property

    Public Property LoginId() As String
        Get
            LoginId = mstrLoginId
        End Get
        Set(ByVal pstrLoginId As String)
            mstrLoginId = pstrLoginId
        End Set
    End Property

    Public Property BackOfficeId() As String
        Get
            BackOfficeId = mstrBackOfficeId
        End Get
        Set(ByVal pstrBackOfficeId As String)
            mstrBackOfficeId = pstrBackOfficeId

        End Set
    End Property
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Sets every field except Status, then builds the row text from the two display values.
    ''' </summary>
    Public Sub New(ByVal pstrUSId As String, ByVal pstrFname As String, ByVal pstrLname As String, ByVal pstrLoginId As String, ByVal pstrBackOfficeId As String)
        mstrUSId = pstrUSId
        mstrFname = pstrFname
        mstrLname = pstrLname
        mstrLoginId = pstrLoginId
        mstrBackOfficeId = pstrBackOfficeId
        ' Text is set only here, so later changes to FName or BackOfficeId do not update the shown
        ' row. For back-office id B12 and first name Ann, the row reads "B12     Ann", with five
        ' spaces between them.
        Text = pstrBackOfficeId & "     " & pstrFname
    End Sub

#End Region
End Class
