' Wraps a combo box that offers expiry dates: either a caller-supplied list of strings or three
' computed last-Thursday-of-month dates. Setting CurrentDate fills the list by walking forward
' from that date to the next last Thursday and then the two after it. Those dates are formatted
' with Format, so Format should be set first. Setting ExpiryDates instead replaces the list with
' the given strings, and SelectFirstExpiryDate only matters if it is set before that. The combo's
' selection changes and focus loss are re-raised as this control's events, some key presses are
' filtered, and the combo's size follows the control.
Partial Public Class ExpiryDateControl

    Public Delegate Sub ExpDateLostFocus(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub ExpDateValueChanged(ByVal sender As Object, ByVal e As EventArgs)

    Public Event ExpiryDateValueChanged As ExpDateValueChanged
    Public Event ExpiryDateLostFocus As ExpDateLostFocus

    ''' <summary>
    ''' Anchor date for the computed expiry list; only SetValues reads it.
    ''' </summary>
    Private mdteCurrentDate As Date
    Private mstrFormat As String
    Private mstrExpiryDates() As String
    ''' <summary>
    ''' Sized from the count of non-Nothing ExpiryDates entries and filled by SetMonths with month
    ''' numbers parsed from those strings, indexed like mstrExpiryDates.
    ''' </summary>
    Private mintMonths() As Integer
    Private mblnSelectFirstExpiryDate As Boolean

    Public Property CurrentDate() As Date
        Get
            Return mdteCurrentDate
        End Get
        Set(ByVal Value As Date)
            mdteCurrentDate = Value
            ' Setting the date rebuilds the whole item list, discarding any strings given through
            ' ExpiryDates.
            Me.SetValues()
            cmbExpiryDate.Refresh()
        End Set
    End Property

    Public Property SelectFirstExpiryDate() As Boolean
        Get
            Return mblnSelectFirstExpiryDate
        End Get
        Set(ByVal Value As Boolean)
            mblnSelectFirstExpiryDate = Value
        End Set
    End Property


    Public Property ExpiryDates() As String()
        Get
            Return mstrExpiryDates
        End Get
        Set(ByVal Value() As String)

            Dim i As Integer
            Dim intCount As Integer

            mstrExpiryDates = Value
            ' Blanking Text as well as Items drops any free-typed value, since the ExpiryDate
            ' setter can put text on the combo that is not one of its items.
            cmbExpiryDate.Text = ""
            cmbExpiryDate.Items.Clear()

            intCount = 0
            
            ' A Nothing array leaves the combo empty and mintMonths unchanged.
            If Not mstrExpiryDates Is Nothing Then

                For i = 0 To mstrExpiryDates.Length - 1
                    ' Nothing entries are skipped, so a combo index equals the array index only
                    ' when no earlier entry is Nothing.
                    If Not mstrExpiryDates(i) Is Nothing Then
                        cmbExpiryDate.Items.Add(mstrExpiryDates(i))
                        intCount = intCount + 1
                    End If

                Next
                ' ReDim takes an upper bound, so intCount non-Nothing entries give intCount + 1
                ' slots; four entries give indices 0 to 4.
                ReDim mintMonths(intCount)
                ' The flag is read here, so SelectFirstExpiryDate must already be set; selecting
                ' index 0 raises ExpiryDateValueChanged through the SelectedValueChanged handler.
                If mblnSelectFirstExpiryDate = True AndAlso cmbExpiryDate.Items.Count > 0 Then
                    cmbExpiryDate.SelectedIndex = 0
                End If

            End If

        End Set
    End Property

    Public Property Format() As String
        Get
            Return mstrFormat
        End Get
        Set(ByVal Value As String)
            ' Applied as the ToString format only when SetValues next runs; items already listed
            ' keep their old text.
            mstrFormat = Value
        End Set
    End Property

    ''' <summary>
    ''' Same sizing as the SizeChanged handler, for callers that want it on demand.
    ''' </summary>
    Public Sub AdjustSize()
        cmbExpiryDate.Width = Me.Width
        cmbExpiryDate.Height = Me.Height
    End Sub

    Public Sub SetValues()

        cmbExpiryDate.Items.Clear()
        Dim vdteDate As Date
        ' The first item is the last Thursday on or after the current date; each later one is
        ' strictly after the previous, giving three consecutive monthly expiries.
        vdteDate = Me.GetFirstLastThursdayFrom(mdteCurrentDate)
        cmbExpiryDate.Items.Add(vdteDate.ToString(mstrFormat))
        vdteDate = Me.GetFirstLastThursdayAfter(vdteDate)
        cmbExpiryDate.Items.Add(vdteDate.ToString(mstrFormat))
        vdteDate = Me.GetFirstLastThursdayAfter(vdteDate)
        cmbExpiryDate.Items.Add(vdteDate.ToString(mstrFormat))
        ' The second date is preselected, not the nearest one.
        cmbExpiryDate.SelectedIndex = 1

    End Sub

    ''' <summary>
    ''' Returns the last Thursday of the date's month if it is not earlier than the date, counting
    ''' that same day. Otherwise it retries from day 1 of the next month, whose last Thursday is
    ''' always later, so it recurses at most once.
    ''' </summary>
    Private Function GetFirstLastThursdayFrom(ByVal pdteDate As Date) As Date

        Dim intMonth As Integer
        Dim intYear As Integer
        Dim vdteDate As Date

        intMonth = DatePart(DateInterval.Month, pdteDate)
        intYear = DatePart(DateInterval.Year, pdteDate)
        vdteDate = GetLastThursdayOfMonth(intMonth, intYear)
        If DateDiff(DateInterval.Day, pdteDate, vdteDate) >= 0 Then
            Return vdteDate
        Else
            ' December rolls over to January of the following year.
            If intMonth >= 12 Then
                intYear = intYear + 1
                intMonth = 1
            Else
                intMonth = intMonth + 1
            End If
            pdteDate = New Date(intYear, intMonth, 1)
            Return GetFirstLastThursdayFrom(pdteDate)
        End If

    End Function

    ''' <summary>
    ''' Same walk as GetFirstLastThursdayFrom but needs a strictly later day, so passing an expiry
    ''' Thursday yields the next month's expiry.
    ''' </summary>
    Private Function GetFirstLastThursdayAfter(ByVal pdteDate As Date) As Date

        Dim intMonth As Integer
        Dim intYear As Integer
        Dim vdteDate As Date

        intMonth = DatePart(DateInterval.Month, pdteDate)
        intYear = DatePart(DateInterval.Year, pdteDate)
        vdteDate = GetLastThursdayOfMonth(intMonth, intYear)
        If DateDiff(DateInterval.Day, pdteDate, vdteDate) > 0 Then
            Return vdteDate
        Else
            If intMonth >= 12 Then
                intYear = intYear + 1
                intMonth = 1
            Else
                intMonth = intMonth + 1
            End If
            pdteDate = New Date(intYear, intMonth, 1)
            Return GetFirstLastThursdayAfter(pdteDate)
        End If

    End Function

    Private Shared Function GetLastThursdayOfMonth(ByVal pintMonth As Integer, ByVal pintYear As Integer) As Date
        Dim intDaysInMonth As Integer
        Dim vdteDate As Date

        intDaysInMonth = GetDaysInMonth(pintMonth, pintYear)
        vdteDate = New Date(pintYear, pintMonth, intDaysInMonth)

        ' Weekday counted from Thursday is 1 on a Thursday, so this steps back from the month's
        ' last day; a month ending on a Wednesday takes six steps.
        Do While Weekday(vdteDate, FirstDayOfWeek.Thursday) <> 1
            vdteDate = DateAdd(DateInterval.Day, -1, vdteDate)
        Loop

        Return vdteDate

    End Function

    ''' <summary>
    ''' Returns 0 for a month outside 1 to 12; a century year not divisible by 400 keeps 28 days in
    ''' February.
    ''' </summary>
    Private Shared Function GetDaysInMonth(ByVal pintMonth As Integer, ByVal pintYear As Integer) As Integer
        Dim days As Integer = 0

        Select Case pintMonth
            Case 1, 3, 5, 7, 8, 10, 12
                days = 31
            Case 2
                Dim maxDays As Integer = 28
                'Leap year: divisible by 4, century years only when divisible by 400
                If pintYear Mod 100 = 0 Then
                    If pintYear Mod 400 = 0 Then
                        maxDays = 29
                    End If
                ElseIf pintYear Mod 4 = 0 Then
                    maxDays = 29
                End If

                days = maxDays
            Case 4, 6, 9, 11
                days = 30
        End Select

        Return days
    End Function

    Public Property ExpiryDate() As String

        Get
            Return cmbExpiryDate.Text
        End Get

        Set(ByVal Value As String)
            Dim i As Integer

            ' Clearing the selection first means an unmatched value never leaves a previous item
            ' selected.
            cmbExpiryDate.SelectedIndex = -1

            For i = 0 To cmbExpiryDate.Items.Count - 1
                ' Items are Objects, so this is a late-bound comparison with the string; the first
                ' equal item wins and the property exits.
                If cmbExpiryDate.Items(i) = Value Then
                    cmbExpiryDate.SelectedIndex = i
                    Exit Property
                End If
            Next
            If cmbExpiryDate.SelectedIndex = -1 Then
                ' With no matching item, the value is shown as free text, so the getter returns it
                ' even though it is not in the list.
                cmbExpiryDate.Text = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps an upper-case month name or abbreviation to 1 to 12, or to -1 when nothing matches.
    ''' </summary>
    Private Function GetMonth(ByVal pstrMonth As String) As Integer

        Dim intMonth As Integer
        intMonth = -1
        Select Case pstrMonth
            Case "JANUARY", "JAN", "JA"
                intMonth = 1
            Case "FEBRUARY", "FEB", "F", "FE"
                intMonth = 2
            Case "MARCH", "MAR"
                intMonth = 3
            Case "APRIL", "APR", "AP"
                intMonth = 4
            Case "MAY"
                intMonth = 5
            Case "JUNE", "JUN"
                intMonth = 6
            Case "JULY", "JUL"
                intMonth = 7
            Case "AUGUST", "AUG", "AU"
                intMonth = 8
            Case "SEPTEMBER", "SEP", "SE", "S"
                intMonth = 9
            Case "OCTOBER", "OCT", "OC", "O"
                intMonth = 10
            Case "NOVEMBER", "NOV", "NO", "N"
                intMonth = 11
            Case "DECEMBER", "DEC", "D"
                intMonth = 12
        End Select

        ' Unmatched input is cut to three, then two, then one character and retried. SEPT becomes
        ' SEP and gives 9, while MA falls to M, which has no entry, and gives -1; one-character
        ' and empty strings end here.
        If intMonth <= 0 Then
            If Len(pstrMonth) > 3 Then
                intMonth = GetMonth(pstrMonth.Substring(0, 3))
            ElseIf Len(pstrMonth) = 3 Then
                intMonth = GetMonth(pstrMonth.Substring(0, 2))
            ElseIf Len(pstrMonth) = 2 Then
                intMonth = GetMonth(pstrMonth.Substring(0, 1))
            End If
        End If

        Return intMonth

    End Function

    ''' <summary>
    ''' Takes the second space-separated token of each non-blank entry as a month name, so entries
    ''' are expected with the month after the first word. Each result is stored at the same index in
    ''' mintMonths, which the ExpiryDates setter must have sized first.
    ''' </summary>
    Private Sub SetMonths()

        Dim i As Integer
        Dim strParts() As String

        For i = 0 To mstrExpiryDates.Length - 1
            If Not mstrExpiryDates(i) Is Nothing Then
                If mstrExpiryDates(i).Trim.Length > 0 Then
                    strParts = mstrExpiryDates(i).Split(New Char() {" "c}, 10)
                    mintMonths(i) = GetMonth(UCase(strParts(1)))
                End If
            End If
        Next

    End Sub

    Private Sub cmbExpiryDate_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbExpiryDate.SelectedValueChanged
        ' Forwards with the combo box as sender, not this control.
        RaiseEvent ExpiryDateValueChanged(sender, e)
    End Sub

    Private Sub cmbExpiryDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbExpiryDate.LostFocus
        RaiseEvent ExpiryDateLostFocus(sender, e)
    End Sub

    Private Sub ExpiryDateControl_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        cmbExpiryDate.Width = Me.Width
        cmbExpiryDate.Height = Me.Height
    End Sub

    Private Sub cmbExpiryDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbExpiryDate.KeyPress
        If e.Handled = False Then
            ' Swallows the two characters with codes 43 and 45 so they never reach the combo text,
            ' unless an earlier handler already marked the key handled.
            If e.KeyChar = Convert.ToChar(43) OrElse e.KeyChar = Convert.ToChar(45) Then
                e.Handled = True
            End If
        End If
    End Sub

End Class
