' A combo box whose three properties turn the selected or typed entry into fields of a UserDetails
' item. Each getter returns empty for blank text and then uses the selected item. Failing that, it
' looks for an item whose text matches the typed text ignoring case and outer spaces, selecting it
' as a side effect, and otherwise returns the raw text. The two setters only write into an item
' that is already selected.
Imports MagicLibrary
Imports Utilities

'''This classs reprresents user friendly version os combobox
Public Class SmartCombo
    Inherits cmpComboBox

    Public Sub New()
        MyBase.new()
    End Sub

    ''' <summary>
    ''' Both overrides hand straight to the base class and add no behavior.
    ''' </summary>
    Protected Overrides Sub RefreshItem(ByVal index As Integer)
        MyBase.RefreshItem(index)
    End Sub


    Protected Overrides Sub SetItemsCore(ByVal items As System.Collections.IList)
        MyBase.SetItemsCore(items)
    End Sub


    Public Property MySubUserBackOfficeIdValue() As String

        Get

            If Text.Trim.Length = 0 Then
                Return ""
            End If

            ' The exact type check skips items of classes derived from UserDetails, while the
            ' setter's TypeOf check accepts them.
            If SelectedItem IsNot Nothing Then
                If SelectedItem.GetType() Is GetType(UserDetails) Then
                    Return CType(SelectedItem, UserDetails).BackOfficeId
                End If
            End If

            For Each obj As Object In Items
                If Not obj.GetType.Equals(GetType(UserDetails)) Then
                    Continue For
                End If

                ' Comparison trims and upper-cases both sides, so typing " abc " matches an item
                ' whose ToString is "ABC".
                If CType(obj, UserDetails).ToString.Trim.ToUpper = Text.Trim.ToUpper Then
                    ' Reading the property thus changes the selection, so later reads take the
                    ' selected-item path above.
                    SelectedItem = obj

                    Return CType(obj, UserDetails).BackOfficeId
                End If
            Next


            ' Falls back to the typed text, so free text that matches no item passes through
            ' unchanged.
            Return Text

        End Get

        Set(ByVal Value As String)

            ' Writes into the selected item; nothing happens when no UserDetails item is selected.
            If TypeOf SelectedItem Is UserDetails Then
                CType(SelectedItem, UserDetails).BackOfficeId = value
            End If

        End Set

    End Property

    Public Property MySubUserLoginIdValue() As String

        Get

            If Text.Trim.Length = 0 Then
                Return ""
            End If

            If Not SelectedItem Is Nothing Then
                If SelectedItem.GetType() Is GetType(UserDetails) Then
                    Return CType(Me.SelectedItem, UserDetails).LoginId
                End If
            End If

            For Each obj As Object In Items
                If Not obj.GetType.Equals(GetType(UserDetails)) Then
                    Continue For
                End If

                If CType(obj, UserDetails).ToString.Trim.ToUpper = Text.Trim.ToUpper Then
                    SelectedItem = obj

                    Return CType(obj, UserDetails).LoginId

                End If
            Next


            Return Text


        End Get

        Set(ByVal Value As String)

            ' Writes into the selected item only; typed text is not searched here as the getter
            ' does.
            If TypeOf Me.SelectedItem Is UserDetails Then
                CType(SelectedItem, UserDetails).LoginId = value
            End If

        End Set

    End Property

    Public ReadOnly Property MySubUserLoginDetails() As String
        Get

            If Text.Trim.Length = 0 Then
                Return ""
            End If

            If SelectedItem IsNot Nothing Then
                If SelectedItem.GetType() Is GetType(UserDetails) Then
                    ' Returns the item's display text rather than a single field.
                    Return SelectedItem.ToString
                End If
            End If

            For Each obj As Object In Items
                If Not obj.GetType.Equals(GetType(UserDetails)) Then
                    Continue For
                End If

                If CType(obj, UserDetails).ToString.Trim.ToUpper = Text.Trim.ToUpper Then
                    SelectedItem = obj

                    Return obj.ToString

                End If
            Next


            Return Text

        End Get

    End Property
End Class
