''' <summary>
''' Formats certificate data for display. Byte arrays become space-separated hex, a key/value
''' Hashtable becomes one "key = value" line per entry, and date text is parsed with the current
''' culture and re-rendered with day, abbreviated month and year, with or without time.
''' </summary>
Public Class CertificateHelper
	Public Shared Function GetBytesString(ByVal pBytes() As Byte) As String
		Dim intCounter As Integer

		If (Not pBytes Is Nothing) Then Debug.WriteLine(pBytes.Length)

		Dim strStringBuilder As New System.Text.StringBuilder(If(pBytes Is Nothing, 0, pBytes.Length))

		' Each byte becomes two uppercase hex digits and a space: 0 gives "00 ", 10 gives "0A ",
		' 255 gives "FF ". A null or empty array returns an empty string.
		If (Not pBytes Is Nothing AndAlso pBytes.Length > 0) Then
			For intCounter = 0 To pBytes.Length - 1
				If (pBytes(intCounter).ToString.Equals("0")) Then
					strStringBuilder.Append("00 ")
				ElseIf (Hex(pBytes(intCounter)).ToString.Trim.Length = 1) Then
					strStringBuilder.Append("0").Append(Hex(pBytes(intCounter))).Append(" ")
				Else
					strStringBuilder.Append(Hex(pBytes(intCounter))).Append(" ")
				End If
			Next
		End If
		Return strStringBuilder.ToString
	End Function

	Public Shared Function GetComapanyDetails(ByVal pHash As Hashtable) As String
		Dim strStringBuilder As New System.Text.StringBuilder
		Dim strKey As String

		' Lines come out in Hashtable enumeration order, which need not match insertion order.
		For Each strKey In pHash.Keys
			strStringBuilder.Append(strKey).Append(" = ").Append(pHash(strKey)).Append(vbCrLf)
		Next
		Return strStringBuilder.ToString
	End Function

	Public Shared Function GetDate(ByVal pDate As String) As String
		' Date.Parse throws if the text is not a recognizable date.
		Return Date.Parse(pDate).ToString("dd MMM yyyy hh:mm:ss")
	End Function

	Public Shared Function GetShortDate(ByVal pDate As String) As String
		Return Date.Parse(pDate).ToString("dd MMM yyyy")
	End Function
End Class
