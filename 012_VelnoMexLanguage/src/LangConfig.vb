' Translates UI text from the built-in Chinese into the selected language, using JSON word tables
' read from resources or, in debug mode, from files. The Lan property resolves the language once
' from the current culture, and setting it also switches the thread's culture. GetString looks a
' string up first in a per-module table keyed by a type's full name, then in a shared basic table
' that is built lazily on the first non-Chinese lookup. The Init routines walk a form's or user
' control's controls recursively and pass the owner's type name as the module key to each text
' lookup.
Imports VelnoMex.Language.JsonLang
Imports Newtonsoft.Json
Imports System.Globalization
Imports System.Threading
Imports System.Windows.Forms

Public Enum LanguageType
	none = 0
	zh_cn = 1
	en_us = 2
End Enum

Public Class Translate
	''' <summary>
	''' The value none means the language is not resolved yet; the Lan getter replaces it on the
	''' first read.
	''' </summary>
	Private Shared _lan As LanguageType = LanguageType.none

	Public Shared Property Lan() As LanguageType
		Get
			' Culture "en-US" lowers to "en-us" and gives en_us, "zh-TW" gives zh_cn, and any
			' other culture, such as "fr-FR", also falls back to zh_cn.
			If _lan = LanguageType.none Then
				Dim sys As String = CultureInfo.CurrentCulture.Name.ToLower()
				If sys.StartsWith("zh") Then
					_lan = LanguageType.zh_cn
				ElseIf sys.StartsWith("en") Then
					_lan = LanguageType.en_us
				Else
					_lan = LanguageType.zh_cn
				End If
			End If
			Return _lan
		End Get
		Set(value As LanguageType)
			' For none, a Chinese culture is set while _lan still stores none, so the next read
			' resolves the language from the culture again.
			Dim s As String = ""
			If value = LanguageType.zh_cn Then
				s = "zh-cn"
			ElseIf value = LanguageType.en_us Then
				s = "en-us"
			Else
				s = "zh-cn"
			End If

			_lan = value
			Dim cul As New CultureInfo(s)
			Thread.CurrentThread.CurrentCulture = cul
			Thread.CurrentThread.CurrentUICulture = cul
		End Set
	End Property

	''' <summary>
	''' Nothing marks the basic table as not loaded; GetString checks this before it calls
	''' InitBasicDic.
	''' </summary>
	Private Shared dicBasic As Dictionary(Of String, WordItem) = Nothing
	''' <summary>
	''' Holds one parsed table per module name. A module whose file reads empty is never added, so
	''' its file is read again on every lookup.
	''' </summary>
	Private Shared dicMod As New Dictionary(Of String, ModuleJson)

	'公用资源
	Private Shared Function InitBasicDic() As Boolean
		If dicBasic Is Nothing Then
			dicBasic = New Dictionary(Of String, WordItem)
		Else
			dicBasic.Clear()
		End If

		Dim listBasicFilePath As List(Of String) = Nothing
		If LangConst.IsDebugMode Then
			listBasicFilePath = ResMag.GetBaseResFileList_Debug(".json")
		Else
			listBasicFilePath = ResMag.GetBaseResFileList(".json")
		End If

		' Only files whose names end with the current language suffix, such as ".en_us.json", are
		' loaded.
		Dim listLanPath As New List(Of String)()
		For Each key As String In listBasicFilePath
			Select Case Lan
				Case LanguageType.zh_cn
					If (key.EndsWith(".zh_cn.json")) Then
						listLanPath.Add(key)
					End If
					Exit Select

				Case LanguageType.en_us
					If (key.EndsWith(".en_us.json")) Then
						listLanPath.Add(key)
					End If
					Exit Select
			End Select
		Next

		For Each key As String In listLanPath
			Dim jsonStr As String = ""

			If LangConst.IsDebugMode Then
				jsonStr = ResMag.ReadJsonTextByFilePath_Debug(key)
			Else
				jsonStr = ResMag.ReadResText(key)
			End If

			If String.IsNullOrEmpty(jsonStr) Then
				Continue For
			End If

			Dim baseJson As BaseJson = JsonConvert.DeserializeObject(Of BaseJson)(jsonStr)
			If baseJson Is Nothing OrElse baseJson.IsNull() Then
				Continue For
			End If

			' When several files define the same Word, the first file read wins and later
			' duplicates are skipped.
			For Each item As WordItem In baseJson.Words
				If Not dicBasic.ContainsKey(item.Word) Then
					dicBasic.Add(item.Word, item)
				End If
			Next
		Next

		Return True
	End Function

	Private Shared Function AddToModDic(ByVal fullModName As String) As Boolean
		' Errors are ignored and execution continues with the following statement.
		On Error Resume Next

		If dicMod.ContainsKey(fullModName) Then
			Return False
		End If

		Dim modPath As String = ""
		Select Case Lan
			Case LanguageType.zh_cn
				' For example, "App.MainForm" in English becomes
				' "VelnoMex.Language.App.MainForm.en_us.json".
				modPath = "VelnoMex.Language." + fullModName + ".zh_cn.json"
				Exit Select

			Case LanguageType.en_us
				modPath = "VelnoMex.Language." + fullModName + ".en_us.json"
				Exit Select
		End Select

		Dim json As String = ""
		If LangConst.IsDebugMode Then
			Dim p As String = ""
			' In debug mode files are found by name without the namespace prefix:
			' "VelnoMex.Language.App.MainForm.en_us.json" minus the prefix and its dot leaves
			' "App.MainForm.en_us.json".
			If (modPath.StartsWith("VelnoMex.Language.")) Then
				p = modPath.Remove(0, "VelnoMex.Language".Length + 1)
			End If
			json = ResMag.ReadJsonTextByFileName_Debug(p)
		Else
			json = ResMag.ReadResText(modPath)
		End If

		If String.IsNullOrEmpty(json) Then
			Return False
		End If

		Dim modJson As ModuleJson = JsonConvert.DeserializeObject(Of ModuleJson)(json)
		If Not dicMod.ContainsKey(fullModName) Then
			dicMod.Add(fullModName, modJson)
		End If

		Return True
	End Function

	''' <summary>
	''' A value is treated as an ID only when it is wrapped as "&lt;#...&gt;": "&lt;#12&gt;"
	''' qualifies, but "&lt;#12" does not.
	''' </summary>
	Public Shared Function IsID(ByVal s As String) As Boolean
		If String.IsNullOrEmpty(s) Then
			Return False
		ElseIf s.StartsWith("<#") AndAlso s.EndsWith(">") Then
			Return True
		Else
			Return False
		End If
	End Function

	Public Shared Function GetString(ByVal s As String) As String
		If String.IsNullOrEmpty(s) Then
			Return ""
		ElseIf Lan = LanguageType.zh_cn Then
			Return s
		Else
			If dicBasic Is Nothing Then
				InitBasicDic()
			End If

			If IsID(s) Then
				' IDs need a linear scan because the dictionary is keyed by Word, not by ID.
				For Each item As KeyValuePair(Of String, WordItem) In dicBasic
					If item.Value.ID = s Then
						Return item.Value.TransWord()
					End If
				Next
			Else
				If dicBasic.ContainsKey(s) Then
					Return dicBasic(s).TransWord()
				Else
					Return s
				End If
			End If

			Return s
		End If
	End Function

	Public Shared Function GetString(ByVal s As String, ByVal fullModName As String) As String
		If String.IsNullOrEmpty(s) Then
			Return ""
		ElseIf Lan = LanguageType.zh_cn Then
			Return s
		ElseIf String.IsNullOrEmpty(fullModName) Then
			Return GetString(s)
		Else
			' The module file is loaded on first use; if it could not be read, the original text
			' is returned.
			If Not dicMod.ContainsKey(fullModName) Then
				AddToModDic(fullModName)
			End If
			If Not dicMod.ContainsKey(fullModName) Then
				Return s
			End If

			Dim modJson As ModuleJson = dicMod(fullModName)
			If modJson Is Nothing OrElse modJson.Words Is Nothing Then
				Return s
			Else
				If IsID(s) Then
					For Each item As WordItem In modJson.Words
						If item.ID = s Then
							Return item.TransWord()
						End If
					Next
				Else
					For Each item As WordItem In modJson.Words
						If item.Word = s Then
							Return item.TransWord()
						End If
					Next
				End If

				' When the module has no match, the lookup falls back to the shared basic table.
				Return GetString(s)
			End If
		End If
	End Function

#Region "初始化系统控件"
	Public Shared Sub InitFormLanguage(form As Form)
		If Lan = LanguageType.zh_cn Then
			Exit Sub
		End If

		' The form's full type name, such as "App.MainForm", is the module key that selects its
		' JSON file.
		Dim modName As String = form.GetType.FullName
		form.Text = form.Text.Mu2(modName)

		' Only direct children are listed here; InitControlLanguage recurses into nested
		' containers.
		For Each c As Control In form.Controls
			InitControlLanguage(c, modName)
		Next
	End Sub

	''' <summary>
	''' 语言初始化，内部自行识别模块
	''' </summary>
	Public Shared Sub InitUserControlLanguage(uc As UserControl)
		If Lan = LanguageType.zh_cn Then
			Exit Sub
		End If

		Dim modName As String = uc.GetType.FullName
		uc.Text = uc.Text.Mu2(modName)

		For Each c As Control In uc.Controls
			InitControlLanguage(c, modName)
		Next
	End Sub

	''' <summary>
	''' 控件初始化语言（含控件容器）
	''' </summary>
	Public Shared Sub InitControlLanguage(ByVal control As Control, ByVal fullModName As String)
		' Each control is handled before its children, and every nested control uses the same
		' module key.
		SetCtrlText(control, fullModName)

		For Each c As Control In control.Controls
			InitControlLanguage(c, fullModName)
		Next
	End Sub


	Private Shared Sub SetCtrlText(ByVal ctrl As Control, ByVal fullModName As String)
		Dim typeName As String = ctrl.GetType().Name
		Try
			' A control with empty Text is skipped entirely, including its ComboBox items and the
			' final Text assignment.
			If String.IsNullOrEmpty(ctrl.Text) Then
				Exit Sub
			End If

			Select Case typeName
				Case "ComboBox"
					Dim cb As ComboBox = DirectCast(ctrl, ComboBox)
					Dim ls As New List(Of String)()

					For Each item As Object In cb.Items
						ls.Add(item.ToString().Mu2(fullModName))
					Next

					' Clearing the items drops the selection, so the previous index is saved and
					' restored after the translated items are added.
					Dim idx As Integer = cb.SelectedIndex
					cb.Items.Clear()
					cb.Items.AddRange(ls.ToArray())
					If idx >= 0 Then
						cb.SelectedIndex = idx
					End If

				Case "NumericUpDown", "TextBox_Num"
					Exit Select

				Case "TextBox", "RichTextBox"

				Case "Textbox_rng"

				Case "CheckBox", "RadioButton"

				Case "Label"

				Case "TabControl"

			End Select
		Catch ex As Exception

		End Try


		If Lan = LanguageType.zh_cn Then
			'no action
		ElseIf Lan = LanguageType.en_us Then
		End If

		' Every control that reaches this point, whatever its type, has its own Text passed
		' through Mu2 with the module key.
		ctrl.Text = ctrl.Text.Mu2(fullModName)
	End Sub
#End Region

End Class
