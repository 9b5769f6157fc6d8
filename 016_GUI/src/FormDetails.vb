' Keeps shared window placement state: a flag for whether window locations and sizes are saved,
' and the Hashtable holding them, which exists only while the flag is on.
Option Explicit On

Imports System
Imports System.Collections

'''This classs deals with Form details
Public Class FormDetails
    Private Shared mobjWindowsLocationAndSize As Hashtable
    Private Shared mblnSaveWindowsLocationAndSize As Boolean

    Public Shared Property WindowsLocationAndSize() As Hashtable
        Get
            Return mobjWindowsLocationAndSize
        End Get
        Set(value As Hashtable)
            mobjWindowsLocationAndSize = value
        End Set
    End Property

    Public Shared Property SaveWindowsLocationAndSize() As Boolean

        Get
            Return mblnSaveWindowsLocationAndSize
        End Get

        Set(value As Boolean)

           ' Each assignment rebuilds the table, so setting True again discards saved entries, and
           ' turning it off leaves WindowsLocationAndSize returning Nothing.
           mblnSaveWindowsLocationAndSize = value
            'if = false then nothing is saved.
            If mblnSaveWindowsLocationAndSize = True Then
                mobjWindowsLocationAndSize = New Hashtable
            Else
                mobjWindowsLocationAndSize = Nothing
            End If

        End Set
    End Property


End Class
