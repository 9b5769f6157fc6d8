''' <summary>
''' Holds one user's six text values as a list view row. The constructor stores each value in a
''' field and also shows the user ID as the row text, with the other five values as subitems in a
''' fixed order. The properties read and write only the fields, so later changes do not alter what
''' the row displays.
''' </summary>
Friend Class UserItem

    Inherits ListViewItem

    ''' <summary>
    ''' Each field keeps the value given to the constructor until its property setter replaces it.
    ''' </summary>
    Private mstrUSId, mstrFname, mstrLname, mstrStatus, mstrLoginId, mstrBackOfficeId As String

    Property USId() As String
        Get
            Return mstrUSId
        End Get
        Set(ByVal Value As String)
            mstrUSId = Value
        End Set
    End Property

    Property FName() As String
        Get
            Return mstrFname
        End Get
        Set(ByVal Value As String)
            mstrFname = Value
        End Set
    End Property

    Property LName() As String
        Get
            Return mstrLname
        End Get
        Set(ByVal Value As String)
            mstrLname = Value
        End Set
    End Property

    Property Status() As String
        Get
            Return mstrStatus
        End Get
        Set(ByVal Value As String)
            mstrStatus = Value
        End Set
    End Property

    Property LoginId() As String
        Get
            Return mstrLoginId
        End Get
        Set(ByVal Value As String)
            mstrLoginId = Value
        End Set
    End Property

    Property BackOfficeId() As String
        Get
            Return mstrBackOfficeId
        End Get
        Set(ByVal Value As String)
            mstrBackOfficeId = Value
        End Set
    End Property

    Sub New(ByVal pstrUSId As String, _
            ByVal pstrFname As String, _
            ByVal pstrLname As String, _
            ByVal pstrStatus As String, _
            ByVal pstrLoginId As String, _
            ByVal pstrBackOfficeId As String)

        mstrUSId = pstrUSId
        mstrFname = pstrFname
        mstrLname = pstrLname
        mstrStatus = pstrStatus
        mstrLoginId = pstrLoginId
        mstrBackOfficeId = pstrBackOfficeId

        ' The ID becomes subitem 0, so the added values take columns 1 to 5 in this order, and the
        ' list view's columns must follow the same order.
        Text = pstrUSId
        SubItems.Add(pstrFname)
        SubItems.Add(pstrLname)
        SubItems.Add(pstrStatus)
        SubItems.Add(pstrLoginId)
        SubItems.Add(pstrBackOfficeId)

    End Sub
End Class
