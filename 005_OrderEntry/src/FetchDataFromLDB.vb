' Runs a header query through a ScreenSQL object and hands the resulting text back to listeners
' through the ReturnLDBData event. The caller supplies the where clause, record helper and screen
' object, can register a thread with ThreadInstance, and then calls GetData.
Option Strict On
Option Explicit On

Imports RecordSplitter

Public Class FetchDataFromLDB

    ''' <summary>
    ''' Handlers receive the data text, this instance and the stored thread, which is Nothing unless
    ''' ThreadInstance was called first.
    ''' </summary>
    Public Event ReturnLDBData(ByVal pstrListMessage As String, ByRef pobjClassInstance As FetchDataFromLDB, ByRef pobjThreadInstance As Threading.Thread)
    Private mstrWhereClause As String
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mobjScreen As LocalDb.ScreenSQL
    Private mobjThreadInstance As Threading.Thread

    Public Property WhereClause() As String
        Get
            Return mstrWhereClause
        End Get
        Set(ByVal Value As String)
            mstrWhereClause = Value
        End Set
    End Property

    Public Property RecordHelper() As RecordSplitter.RecordHelper
        Get
            Return mobjRecordHelper
        End Get
        Set(ByVal Value As RecordSplitter.RecordHelper)
            mobjRecordHelper = Value
        End Set
    End Property

    Public Property Screen() As LocalDb.ScreenSQL
        Get
            Return mobjScreen
        End Get
        Set(ByVal Value As LocalDb.ScreenSQL)
            mobjScreen = Value
        End Set
    End Property

    Sub ThreadInstance(ByRef pobjThreadInstance As System.Threading.Thread)
        mobjThreadInstance = pobjThreadInstance
    End Sub

    Sub New(ByVal pstrWhereClause As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pobjScreen As LocalDb.ScreenSQL)
        mstrWhereClause = pstrWhereClause
        mobjRecordHelper = pobjRecordHelper
        mobjScreen = pobjScreen
    End Sub

    Public Sub GetData()
        Try
            Dim strFullData As String
            If Not mobjScreen Is Nothing Then
                ' The lock covers both the query and the read of FullData, so another caller
                ' sharing this screen object cannot replace FullData in between.
                SyncLock mobjScreen
                    mobjScreen.ProcessHeaderData(mstrWhereClause, mobjRecordHelper)
                    strFullData = mobjScreen.FullData
                End SyncLock
            Else
                ' With no screen object, the event still fires, carrying an empty string.
                strFullData = ""
            End If
            RaiseEvent ReturnLDBData(strFullData, Me, mobjThreadInstance)
        Catch e As Exception
            ' On failure the error only goes to debug output and the event is never raised, so
            ' listeners receive nothing.
            Debug.WriteLine("Error in GetDataFromLDB " & e.Message)
        End Try
    End Sub

End Class
