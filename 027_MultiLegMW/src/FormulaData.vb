''' <summary>
''' One formula of the formula list: its id (-1 for a new one), owner, name, text such as
''' "0.LastTradePrice-1.LastTradePrice" and the number of legs it uses.
''' </summary>
Public Class FormulaData

    Private mintId As Integer
    Private mstrBackOfficeId As String
    Private mstrFormulaName As String
    Private mstrFormula As String
    Private mintNoOfLegs As Integer
    Private mlngCreatedBy As Long

    ''' <summary>
    ''' Every property stores and returns its value unchanged with no checks, so Id, NoOfLegs and
    ''' the formula text can disagree with one another.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return mintId
        End Get
        Set(ByVal Value As Integer)
            mintId = Value
        End Set
    End Property

    Public Property BackOfficeId() As String
        Get
            Return mstrBackOfficeId
        End Get
        Set(ByVal Value As String)
            mstrBackOfficeId = Value
        End Set
    End Property

    Public Property FormulaName() As String
        Get
            Return mstrFormulaName
        End Get
        Set(ByVal Value As String)
            mstrFormulaName = Value
        End Set
    End Property

    ''' <summary>
    ''' In the syntax Evaluator parses, a leg number and column joined by a dot, as in
    ''' "0.LastTradePrice", read as one variable name.
    ''' </summary>
    Public Property Formula() As String
        Get
            Return mstrFormula
        End Get
        Set(ByVal Value As String)
            mstrFormula = Value
        End Set
    End Property

    ''' <summary>
    ''' Set by the caller; nothing here counts the legs named in Formula.
    ''' </summary>
    Public Property NoOfLegs() As Integer
        Get
            Return mintNoOfLegs
        End Get
        Set(ByVal Value As Integer)
            mintNoOfLegs = Value
        End Set
    End Property

    Public Property CreatedBy() As Long
        Get
            Return mlngCreatedBy
        End Get
        Set(ByVal Value As Long)
            mlngCreatedBy = Value
        End Set
    End Property

End Class
