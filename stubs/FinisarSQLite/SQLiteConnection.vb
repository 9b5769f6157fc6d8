' Stand-in for Finisar.SQLite's SQLiteConnection (the component is not to be had): hands on to
' Mono.Data.Sqlite and keeps the connection-string keywords the code uses.
Imports System.IO

Public Class SQLiteConnection
    Implements IDisposable

    Private mstrConnectionString As String = ""
    Private mobjConnection As Mono.Data.Sqlite.SqliteConnection
    Private mobjTransaction As SQLiteTransaction

    Public Sub New()
    End Sub

    Public Sub New(ByVal pstrConnectionString As String)
        mstrConnectionString = pstrConnectionString
    End Sub

    Public Property ConnectionString() As String
        Get
            Return mstrConnectionString
        End Get
        Set(ByVal Value As String)
            mstrConnectionString = Value
        End Set
    End Property

    Public ReadOnly Property State() As ConnectionState
        Get
            If mobjConnection Is Nothing Then Return ConnectionState.Closed
            Return mobjConnection.State
        End Get
    End Property

    ''' <summary>
    ''' Data Source, Version, New, Compress and Synchronous become what Mono.Data.Sqlite reads:
    ''' New=False (the default) fails on a missing file, New=True creates it; Compress has no
    ''' counterpart; Synchronous True/False becomes Full/Off.
    ''' </summary>
    Public Sub Open()
        Dim lstrDataSource As String = ""
        Dim lstrVersion As String = "3"
        Dim lblnNew As Boolean = False
        Dim lstrSynchronous As String = ""
        For Each lstrPair As String In mstrConnectionString.Split(";"c)
            Dim lintEquals As Integer = lstrPair.IndexOf("="c)
            If lintEquals < 0 Then Continue For
            Dim lstrValue As String = lstrPair.Substring(lintEquals + 1).Trim
            Select Case lstrPair.Substring(0, lintEquals).Trim.ToUpperInvariant
                Case "DATA SOURCE"
                    lstrDataSource = lstrValue.Replace("\"c, Path.DirectorySeparatorChar)
                Case "VERSION"
                    lstrVersion = lstrValue
                Case "NEW"
                    lblnNew = Boolean.Parse(lstrValue)
                Case "SYNCHRONOUS"
                    Select Case lstrValue.ToUpperInvariant
                        Case "TRUE" : lstrSynchronous = "Full"
                        Case "FALSE" : lstrSynchronous = "Off"
                        Case Else : lstrSynchronous = lstrValue
                    End Select
            End Select
        Next
        If Not lblnNew AndAlso Not File.Exists(lstrDataSource) Then
            Throw New FileNotFoundException("Unable to open the database file", lstrDataSource)
        End If
        Dim lstrMonoString As String = "Data Source=" & lstrDataSource & ";Version=" & lstrVersion
        If lstrSynchronous.Length > 0 Then lstrMonoString &= ";Synchronous=" & lstrSynchronous
        mobjConnection = New Mono.Data.Sqlite.SqliteConnection(lstrMonoString)
        mobjConnection.Open()
    End Sub

    Public Sub Close()
        mobjTransaction = Nothing
        If Not mobjConnection Is Nothing Then mobjConnection.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Close()
        If Not mobjConnection Is Nothing Then mobjConnection.Dispose()
        mobjConnection = Nothing
    End Sub

    ''' <summary>
    ''' The code throws the result away: the transaction stays with the connection and every
    ''' command on it reaches it through its Transaction property until Commit or Rollback.
    ''' </summary>
    Public Function BeginTransaction() As SQLiteTransaction
        mobjTransaction = New SQLiteTransaction(Me, InnerConnection.BeginTransaction())
        Return mobjTransaction
    End Function

    Public Function CreateCommand() As SQLiteCommand
        Return New SQLiteCommand("", Me)
    End Function

    Friend ReadOnly Property InnerConnection() As Mono.Data.Sqlite.SqliteConnection
        Get
            If mobjConnection Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
            Return mobjConnection
        End Get
    End Property

    Friend ReadOnly Property CurrentTransaction() As SQLiteTransaction
        Get
            Return mobjTransaction
        End Get
    End Property

    Friend Sub TransactionEnded(ByVal pobjTransaction As SQLiteTransaction)
        If mobjTransaction Is pobjTransaction Then mobjTransaction = Nothing
    End Sub

End Class
