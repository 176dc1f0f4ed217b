Imports VelnoMex.Utils

Public Class EmailSetting

	Private Shared m_RegSectionName As String = "EmailTool"
	''' <summary>
	''' Returns an empty list when no value is stored; otherwise the stored value split on ';',
	''' oldest first.
	''' </summary>
	Public Shared Function ReadRecentMailto() As List(Of String)
		On Error Resume Next
		Dim s As String = RegistryHelper.GetValue(m_RegSectionName, "Email", "RecentMailto", "")

		Dim ls As New List(Of String)
		If s <> "" Then
			ls = s.Split(";"c).ToList
		End If
		Return ls
	End Function
	Public Shared Function AddRecentMailto(ByVal s As String, Optional maxCount As Integer = 8) As Boolean
		On Error Resume Next
		Dim ls As List(Of String) = ReadRecentMailto()

		' Drops the oldest entry once maxCount are stored, so adding to a full list leaves maxCount. A duplicate
		' address is still appended.
		If ls.Count >= maxCount Then
			ls.RemoveAt(0)
		End If
		If ls.Count >= 30 Then
			ls.Clear()
		End If
		ls.Add(s)
		Dim ss As String = ""
		If ls.Count > 0 Then
			ss = String.Join(";", ls)
		End If
		Return RegistryHelper.SetValue(m_RegSectionName, "Email", "RecentMailto", ss)
	End Function
End Class
