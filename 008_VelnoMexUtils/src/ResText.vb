' Fills named placeholders written as {name} in text by plain string replacement. Two Format
' overloads take one or two name/value pairs. FormatArray pairs a comma-separated name list with
' values by position. The resource overload looks up the text and passes it on with the names 0,
' 1, 2 and so on.
Namespace VelnoMex.Utils
Public Class ResText

	Public Shared Function Format(s As String, varName As String, value As Object)
		' Empty or Nothing text returns "" instead of being searched.
		If String.IsNullOrEmpty(s) Then
			Return ""
		End If
		Dim find As String = "{" & varName & "}"
		Return s.Replace(find, value.ToString)
	End Function

	Public Shared Function Format(s As String, varName0 As String, value0 As Object, varName1 As String, value1 As Object)
		If String.IsNullOrEmpty(s) Then
			Return ""
		End If
		Dim find0 As String = "{" & varName0 & "}"
		Dim find1 As String = "{" & varName1 & "}"
		' The second replace runs on the first's output, so a {varName1} inside value0's text is
		' replaced too.
		Return s.Replace(find0, value0.ToString).Replace(find1, value1.ToString)
	End Function

	Public Shared Function FormatArray(s As String, varNames As String, ParamArray values() As Object)
		If String.IsNullOrEmpty(s) Then
			Return ""
		End If

		' Names are not trimmed, so "a, b" yields " b".
		Dim arr As String() = varNames.Split(","c)
		Dim result As String = s
		' Stops at the shorter list: names "a,b,c" with two values replace only {a} and {b}.
		For i As Integer = 0 To Math.Min(values.Length, arr.Count) - 1
			Dim find As String = "{" & arr(i) & "}"
			result = result.Replace(find, values(i).ToString)
		Next

		Return result
	End Function

	''' <summary>The key's text in the resource manager, its {0}, {1}... filled with the values in order.</summary>
	Public Shared Function FormatArray(rm As System.Resources.ResourceManager, key As String, ParamArray values() As Object)
		' Three values give the names "0,1,2", so {0}, {1} and {2} are replaced.
		Return FormatArray(rm.GetString(key), String.Join(",", Enumerable.Range(0, values.Length)), values)
	End Function
End Class
End Namespace
