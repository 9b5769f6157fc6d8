' Static properties with no state of their own: each getter returns, and each setter overwrites,
' one LDB global. A value set here is what every LDB class reading that global sees next, for
' example frmLDBSummary.DownloadFromServer, which reads the connection parameters and script
' globals on each Fix.
Imports Finisar.SQLite
Imports Utilities.UtilitiesHelper

Namespace LDB
''' <summary>
''' Hands the main program's login objects to the LDB globals in modGlobal, which only this
''' assembly can reach.
''' </summary>
Public Class PoplulateGlobal

    Public Shared Property Ems() As UtilityEMS
        Get
            Return gobjLDBUtilityEMS
        End Get
        Set(ByVal Value As UtilityEMS)
            gobjLDBUtilityEMS = Value
        End Set
    End Property

    Public Shared Property LoginDetails() As UtilityLoginDetails
        Get
            Return gobjLDBUtilityLoginDetails
        End Get
        Set(ByVal Value As UtilityLoginDetails)
            gobjLDBUtilityLoginDetails = Value
        End Set
    End Property

    ''' <summary>
    ''' Passed to InitializeGetDataForStock on every download in frmLDBSummary, whatever the script
    ''' global holds.
    ''' </summary>
    Public Shared Property ConnectionParameters() As UtilityConnParameters
        Get
            Return gobjLDBUtilityConnParameters
        End Get
        Set(ByVal Value As UtilityConnParameters)
            gobjLDBUtilityConnParameters = Value
        End Set
    End Property

    ''' <summary>
    ''' When this is Nothing the download in frmLDBSummary is initialised with Nothing for the
    ''' secure servlets; otherwise it gets the script's SecureServlets.
    ''' </summary>
    Public Shared Property UtilityScrip() As UtilityScript
        Get
            Return gobjLDBUtilityScript
        End Get
        Set(ByVal Value As UtilityScript)
            gobjLDBUtilityScript = Value
        End Set
    End Property

    Public Shared Property SQLLiteUserScreenFieldsCon() As SQLiteConnection
        Get
            Return gobjSQLLiteUserScreenFieldsCon
        End Get
        Set(ByVal Value As SQLiteConnection)
            gobjSQLLiteUserScreenFieldsCon = Value
        End Set
    End Property

End Class
End Namespace
