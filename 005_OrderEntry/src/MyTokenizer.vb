''' <summary>
''' Splits a distinguished-name string such as "CN=Web, OU=Sales, C=GB" into a Hashtable keyed by
''' the upper-cased attribute name, and PlaceHolders holds those short keys for lookups. Each
''' comma-separated part is trimmed and split on "=". Parts without "=" are skipped, the first
''' occurrence of a repeated key wins, and text after a second "=" is dropped.
''' </summary>
Public Class MyTokenizer
	Public Class PlaceHolders
		Public Shared CommonName As String = "CN"
		Public Shared OrganizationUnit As String = "OU"
		Public Shared OrganizationName As String = "O"
		Public Shared LocalityName As String = "L"
		Public Shared StateName As String = "S"
		Public Shared Country As String = "C"
	End Class

	Public Shared Function GetTokens(ByVal pstrValue As String) As Hashtable
		Dim strMainTokens As String()
		Dim strToken As String
		Dim strAttribValue As String()

		Dim strHash As New Hashtable
		strMainTokens = pstrValue.Split(",".ToCharArray)
		For Each strToken In strMainTokens
			strAttribValue = strToken.Trim.Split("=".ToCharArray)
			If (strAttribValue.Length >= 2 AndAlso Not strHash.Contains(strAttribValue(0).ToString.ToUpper)) Then
				strHash.Add(strAttribValue(0).ToString.ToUpper, strAttribValue(1).ToString)
			End If
		Next
		Return strHash
	End Function

End Class
