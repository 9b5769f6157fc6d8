' Partial TradingRights control with an enum indexing the user, exchange, segment and group keys
' of a combination, and a Close routine that detaches selection handlers from the user and profile
' search forms.
#Region "Option Statements"

Option Explicit On
Option Strict On

Imports System.Data.OleDb
Imports System.Constants
Imports Search
Imports SearchControl
Imports SearchControl.cmpSearch
Imports MagicLibrary
Imports DravoVik
Imports GetDataForStocks
Imports GUI
Imports Utilities

#End Region

Partial Public Class TradingRights
    Inherits GUI.cmpUserControl

#Region "Local Variable Declarations"

#Region "Search Variables"

#End Region

#End Region

#Region "ValidCombinationKeys"
    Enum ValidCombinationKeys
        User = 0
        Exchange = 1
        Segment = 2
        Group = 3
        ''' <summary>
        ''' Equals the count of keys above it (four), so a new key must go before it and renumber
        ''' it.
        ''' </summary>
        No_Of_Keys_To_Check = 4
    End Enum
#End Region

#Region "Release Resources Code"

    ''' <summary>
    ''' Each form is checked for Nothing first because either may be unset when Close runs.
    ''' </summary>
    Public Sub Close()
        If Not mobjFrmUserSearch Is Nothing Then
            RemoveHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        End If
        If Not mobjFrmProfileSearch Is Nothing Then
            RemoveHandler mobjFrmProfileSearch.SelectionFinished, AddressOf ReceiveSelectedProfile
        End If
    End Sub

#End Region

End Class
