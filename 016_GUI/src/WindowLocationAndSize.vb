' A plain record for one named window's saved position and size, plus a flag the caller sets to
' mark that the state has changed.
Option Explicit On

Imports System.Drawing

'''This classs structures a window's location and size
Public Class WindowLocationAndSize
    Private mobjLocation As Point
    Private mobjSize As Size
    Private mstrName As String
    Private mblnStateChanged As Boolean = False

    ''' <summary>
    ''' Leaves Name Nothing and Location and Size at zero.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(pstrName As String, pintXpos As Integer, pintYpos As Integer, pintWidth As Integer, pintHeight As Integer)

        Me.mstrName = pstrName

        Me.mobjLocation = New Point(pintXpos, pintYpos)
        Me.mobjSize = New Size(pintWidth, pintHeight)

    End Sub

    Public Property Name() As String

        Get
            Return mstrName
        End Get

        Set(value As String)
            mstrName = value
        End Set

    End Property

    ''' <summary>
    ''' Point is a value type, so change the stored location through this setter or SetLocation
    ''' rather than through the returned copy.
    ''' </summary>
    Public Property Location() As Point

        Get
            Return Me.mobjLocation
        End Get

        Set(value As Point)
            Me.mobjLocation = value
        End Set

    End Property

    Public Property Size() As Size

        Get
            Return mobjSize
        End Get

        Set(value As Size)
            mobjSize = value
        End Set

    End Property


    ''' <summary>
    ''' Nothing in the class sets this flag; SetLocation and SetSize leave it as it was.
    ''' </summary>
    Public Property StateChanged() As Boolean

        Get
            Return mblnStateChanged
        End Get

        Set(value As Boolean)
            mblnStateChanged = value
        End Set

    End Property


    Public Sub SetLocation(pintXpos As Integer, pintYpos As Integer)

        Me.mobjLocation = New Point(pintXpos, pintYpos)

    End Sub

    Public Sub SetSize(pintWidth As Integer, pintHeight As Integer)

        Me.mobjSize = New Size(pintWidth, pintHeight)

    End Sub

End Class
