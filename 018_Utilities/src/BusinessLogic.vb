''' <summary>
''' Serializable container that carries four helper objects (login details, EMS, connection
''' parameters and script details) so they can travel together as one unit. Each is exposed through
''' a read/write property that stores and returns the reference unchanged, with no validation or
''' null check. The constructor sets nothing, so every property returns Nothing until a caller
''' assigns it.
''' </summary>
<Serializable()> Public Class BusinessLogic

    Private mobjUtilityLoginDetails As UtilitiesHelper.UtilityLoginDetails
    Private mobjUtilityEMS As UtilitiesHelper.UtilityEMS
    Private mobjUtilityConnParameters As UtilitiesHelper.UtilityConnParameters
    Private mobjUtilityScript As UtilitiesHelper.UtilityScript

    Public Property LoginDetails() As UtilitiesHelper.UtilityLoginDetails
        Get
            Return Me.mobjUtilityLoginDetails
        End Get
        Set(ByVal Value As UtilitiesHelper.UtilityLoginDetails)
            Me.mobjUtilityLoginDetails = Value
        End Set
    End Property

    Public Property EMS() As UtilitiesHelper.UtilityEMS
        Get
            Return Me.mobjUtilityEMS
        End Get
        Set(ByVal Value As UtilitiesHelper.UtilityEMS)
            Me.mobjUtilityEMS = Value
        End Set
    End Property

    Public Property ConnectionParameters() As UtilitiesHelper.UtilityConnParameters
        Get
            Return Me.mobjUtilityConnParameters
        End Get
        Set(ByVal Value As UtilitiesHelper.UtilityConnParameters)
            Me.mobjUtilityConnParameters = Value
        End Set
    End Property

    Public Property ScriptDetails() As UtilitiesHelper.UtilityScript
        Get
            Return Me.mobjUtilityScript
        End Get
        Set(ByVal Value As UtilitiesHelper.UtilityScript)
            Me.mobjUtilityScript = Value
        End Set
    End Property

    Public Sub New()

    End Sub

End Class
