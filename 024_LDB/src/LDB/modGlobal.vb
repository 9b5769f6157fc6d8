' Holds shared utility objects and a SQLite connection, and makes sure a user's transaction
' database has a DRP_Table. OpenDRP_Table gets a connection if none is passed in. When DRP_Table
' is missing and MarginPositions exists, it drops MarginPositions and calls CreateDRP_Table, which
' passes its CREATE statement to CreateUserSpecificTable. Both functions catch any exception,
' write it to debug output and return False.
Option Strict On
Option Explicit On

Imports Utilities.MSSqlHelper
Imports Utilities.UtilitiesHelper
Imports Utilities.WebLoginHelper
Imports Utilities.WebContactHelper
Imports Utilities.ConnParametersHelper
Imports Utilities.OrderscripHelper

Imports System.Windows.Forms
Imports Utilities.LocalDbUtilitySQL

Imports Finisar.SQLite

Namespace LDB
Module modGlobal

#Region "Declarations"

    ''' <summary>
    ''' Public module fields shared across the program; nothing in this module assigns them.
    ''' </summary>
    Public gobjLDBUtilityEMS As UtilityEMS
    Public gobjLDBUtilityScript As UtilityScript
    Public gobjLDBUtilityLoginDetails As UtilityLoginDetails
    Public gobjLDBUtilityConnParameters As UtilityConnParameters

    Public gobjSQLLiteUserScreenFieldsCon As SQLiteConnection
#End Region

#Region "Create DB functions"

    ''' <summary>
    ''' Returns True whenever no table work is done, including when pblnCheckTable is False or no
    ''' connection was obtained; only the create path returns CreateDRP_Table's result.
    ''' </summary>
    Public Function OpenDRP_Table(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, ByVal pblnCheckTable As Boolean) As Boolean

        Try
            If pblnCheckTable = True Then
                ' pobjConnection is ByRef, so any connection this call stores in it reaches the
                ' caller.
                If pobjConnection Is Nothing Then OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, pstrAppPath, "")
                If Not (pobjConnection Is Nothing) Then
                    If Not DoesTableExist("DRP_Table", pobjConnection) Then
                        ' DRP_Table is created only in place of MarginPositions; if
                        ' MarginPositions is absent, a missing DRP_Table stays missing and True is
                        ' returned.
                        If DoesTableExist("MarginPositions", pobjConnection) = True Then
                            MarginPosition.DropTable(pobjConnection, plngUserIdForConnection)
                            Return CreateDRP_Table(pobjConnection, plngUserIdForConnection)
                        End If
                    End If
                    Return True
                End If
                Return True
            Else
                Return True
            End If
        Catch objException As Exception
            System.Diagnostics.Debug.WriteLine("Error in OpenDRP_Table : " & objException.Message)
            Return False
        End Try

    End Function

    Public Function CreateDRP_Table(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean

        Dim lstrQuery As String

        Try
            lstrQuery = "CREATE TABLE DRP_Table (" & _
                    " TABLENAME  varchar(100))"

            If lstrQuery <> "" Then
                Return CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, lstrQuery, Constants.General.DATABASE_TRANSACTION, "DRP_Table")
            Else
                Return False

            End If
        Catch objException As Exception
            System.Diagnostics.Debug.WriteLine("Error in CreateTable : " & objException.Message)
            Return False
        End Try

    End Function

#End Region

    Public gintDeltaMaxTries As Integer = 5
    Public gintDeltaBatchSize As Integer = 1000

End Module
End Namespace
