' Stores application settings as a nested JSON object in AppSettings.json, addressed by dotted
' paths of the form section.group.key. Every public get, set or delete first calls
' EnsureAppSettingsExists, then reads and parses the whole file and works on the object in memory.
' Changes are written back as the whole file. When the file is missing, it is created from a
' built-in template and then filled from the current user's registry key through the same SetValue
' path. Exceptions are caught and logged, so callers get the default value or the initial result
' rather than an exception.
Imports System.IO
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Newtonsoft.Json.Linq

Public Class AppSettingHelper
    Public Const SECTION_MAINWIN As String = "MainWin"
    Public Const KEY_EnableUndo As String = "EnableUndo"
    Public Const KEY_IsShowSaveTip As String = "IsShowSaveTip"
    Public Const config_ControlSet As String = "ControlSet"
    Public Const config_AutoSaveUserFormSetting As String = "AutoSaveUserFormSetting"


    Private Shared ReadOnly DefaultPath As String = "AppSettings.json"
    ''' <summary>
    ''' Resolved once when the type initializes; every read and write goes to this one file.
    ''' </summary>
    Private Shared ReadOnly PathToUse As String = Path.Combine(GLB.AppPath, DefaultPath)

    ''' <summary>
    ''' Returns whether the settings file exists after the call. The template is written before
    ''' LoadDefaultConfig runs because each SetValue there calls back into this method; since the
    ''' file is then already present, those calls skip creation instead of recursing. If anything
    ''' throws in this branch, it is logged and the result stays the check taken at entry, which is
    ''' False here.
    ''' </summary>
    Private Shared Function EnsureAppSettingsExists() As Boolean
        Dim ret As Boolean = File.Exists(PathToUse)
        Try
            If Not ret Then
                ' Seeds the Hotkey.Core shortcuts and Dict.EnableExcelExpress; every value is a
                ' JSON string, including the boolean.
                Dim content As String = "{
  ""VelnoMexApp"": {},
  ""Hotkey"": {
    ""Core"": {
      ""NewTab"": ""Ctrl+T"",
      ""CloseTab"": ""Ctrl+W"",
      ""GoLastTab"": ""Ctrl+Shift+["",
      ""GoNextTab"": ""Ctrl+Shift+]""
    },
    ""SheetList"": {}
  },
  ""Dict"": {
    ""EnableExcelExpress"": ""False""
  }
}"
                File.WriteAllText(PathToUse, content)
                LoadDefaultConfig()
                ' Rechecks instead of assuming success, so True is reported only if the file is
                ' actually on disk.
                ret = File.Exists(PathToUse)
            End If
        Catch ex As Exception
            Log.Err($"Failed to EnsureAppSettingsExists：{ex.Message}")
            CommHelper.PR($"Failed to EnsureAppSettingsExists：{ex.Message}")
        End Try

        Return ret
    End Function
    
    ''' <summary>
    ''' Each registry subkey name becomes the top segment. Its own values go under
    ''' "&lt;subkey&gt;.VelnoMexApp", and values of its child keys go under
    ''' "&lt;subkey&gt;.&lt;child&gt;". Null or empty values are skipped.
    ''' </summary>
    Private Shared Sub LoadDefaultConfig()
        Dim RegistryPath As String = GLB.VelnoMexRegApp
        Dim regKey As Microsoft.Win32.RegistryKey =
                Microsoft.Win32.Registry.CurrentUser.OpenSubKey(RegistryPath)
        ' With no registry key, the freshly written template is kept unchanged.
        If regKey Is Nothing Then
            Return
        End If
        If regKey.SubKeyCount > 0 Then
            Dim subKeys As String() = regKey.GetSubKeyNames()
            For Each subKey As String In subKeys
                Dim k1 As Microsoft.Win32.RegistryKey = regKey.OpenSubKey(subKey)

                '写入第一层的配置 
                Dim Val As String
                If k1.ValueCount > 0 Then
                    Dim attrs As String() = k1.GetValueNames()
                    For Each attr As String In attrs
                        Val = CType(k1.GetValue(attr), String)
                        If Not String.IsNullOrEmpty(Val) Then
                            ' Each call reopens and rewrites the whole file, so the file is
                            ' rewritten once per registry value copied.
                            SetValue(subKey, attr, Val)
                        End If
                    Next
                End If

                '写入第二层的配置
                If k1.SubKeyCount > 0 Then
                    Dim subKeys2 As String() = k1.GetSubKeyNames()
                    For Each subKey2 As String In subKeys2
                        Dim k2 As Microsoft.Win32.RegistryKey = k1.OpenSubKey(subKey2)
                        If k2.ValueCount > 0 Then
                            Dim attrs As String() = k2.GetValueNames()
                            For Each attr As String In attrs
                                Val = CType(k2.GetValue(attr), String)
                                If Not String.IsNullOrEmpty(Val) Then
                                    ' Example: a value NewTab = Ctrl+N under the Hotkey\Core
                                    ' registry subkey becomes Hotkey.Core.NewTab and replaces the
                                    ' template's Ctrl+T.
                                    SetValue(subKey, subKey2, attr, Val)
                                End If
                            Next
                        End If
                    Next
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' The section is fixed to VelnoMexApp. For example, GetValue("Dict", "EnableExcelExpress", "")
    ''' reads "Dict.VelnoMexApp.EnableExcelExpress", not the template's "Dict.EnableExcelExpress".
    ''' </summary>
    Public Shared Function GetValue(ByVal appName As String, ByVal key As String, ByVal defaultValue As String) _
        As String
        Return GetValue(appName, "VelnoMexApp", key, defaultValue)
    End Function

    Public Shared Function SetValue(ByVal appName As String, ByVal key As String, ByVal v As String) As Boolean
        Return SetValue(appName, "VelnoMexApp", key, v)
    End Function

    Public Shared Function DeleteKey(ByVal appName As String, ByVal key As String) As Boolean
        Return DeleteKey(appName, "VelnoMexApp", key)
    End Function

    ''' <summary>
    ''' Removes only the leaf key; the enclosing seg0.seg1 object stays in place even when it
    ''' becomes empty. A path that does not exist changes nothing, but the file is still rewritten.
    ''' </summary>
    Public Shared Function DeleteKey(ByVal seg0 As String, ByVal seg1 As String, ByVal key As String) As Boolean
        Dim ret As Boolean = False
        Try
            If EnsureAppSettingsExists() Then
                Dim json = OpenJsonObject(PathToUse)
                Dim k As String = seg0 & "." & seg1 & "." & key
                DeleteKey(json, k)
                CloseJsonObject(PathToUse, json)
            End If
        Catch ex As Exception
            Log.Err($"Failed to DeleteKey：{ex.Message}")
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' Removes the whole seg1 object under seg0; for example, DeleteSeg("Hotkey", "Core") drops all
    ''' four template shortcuts at once.
    ''' </summary>
    Public Shared Function DeleteSeg(ByVal seg0 As String, ByVal seg1 As String) As Boolean
        Dim ret As Boolean = False
        Try
            If EnsureAppSettingsExists() Then
                Dim json = OpenJsonObject(PathToUse)
                Dim k As String = seg0 & "." & seg1
                DeleteKey(json, k)
                CloseJsonObject(PathToUse, json)
            End If
        Catch ex As Exception
            Log.Err($"Failed to DeleteKey：{ex.Message}")
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' Rereads the file on every call, so values written by SetValue are seen at once. Malformed
    ''' JSON ends in the Catch and yields defaultValue. If the path ends at an object rather than a
    ''' value, that object's JSON text is returned.
    ''' </summary>
    Public Shared Function GetValue(ByVal seg0 As String, ByVal seg1 As String, ByVal key As String,
                                    ByVal defaultValue As String) As String
        Dim ret As String = defaultValue
        Try
            If EnsureAppSettingsExists() Then
                Dim k As String = seg0 & "." & seg1 & "." & key
                Dim json = OpenJsonObject(PathToUse)
                ret = GetValue(json, k, defaultValue)
            End If
        Catch ex As Exception
            Log.Err($"Failed to GetValue：{ex.Message}")
            CommHelper.PR($"Failed to GetValue：{ex.Message}")
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' Returns True only after the file has been rewritten. If the walk hits an existing string
    ''' where an object is needed, such as setting a.b.c when a.b is a value, the cast throws, the
    ''' exception is logged and the result is False.
    ''' </summary>
    Public Shared Function SetValue(ByVal seg0 As String, ByVal seg1 As String, ByVal key As String,
                                    ByVal v As String) As Boolean
        Dim ret As Boolean = False
        Try
            If EnsureAppSettingsExists() Then
                Dim k As String = seg0 & "." & seg1 & "." & key
                Dim json = OpenJsonObject(PathToUse)
                SetValue(json, k, v)
                CloseJsonObject(PathToUse, json)
                ret = True
            End If
        Catch ex As Exception
            Log.Err($"Failed to SetValue：{ex.Message}")
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' A missing file gives an empty object, but public callers reach this only after
    ''' EnsureAppSettingsExists has found the file present.
    ''' </summary>
    Private Shared Function OpenJsonObject(ByVal path As String) As JObject
        If File.Exists(path) Then
            Dim jsonStr As String = File.ReadAllText(path)
            Return JObject.Parse(jsonStr)
        Else
            Return New JObject()
        End If
    End Function

    Private Shared Sub CloseJsonObject(ByVal path As String, ByVal config As JObject)
        ' Overwrites the whole file with the indented JSON that JObject.ToString produces.
        File.WriteAllText(path, config.ToString())
    End Sub

    Private Shared Function GetValue(ByVal config As JObject, ByVal key As String, Optional ByVal defaultValue As String = "") _
        As String
        ' SelectToken treats the dots as property separators and returns Nothing for a missing
        ' path, which If replaces with the default. An existing empty string is returned as it is.
        Dim value As String = config.SelectToken(key)?.ToString()
        Return If(value, defaultValue)
    End Function

    Private Shared Sub SetValue(ByVal config As JObject, ByVal key As String, ByVal v As String)
        Dim parts As String() = key.Split("."c)
        Dim currentJObject As JObject = config
        ' Walks every segment but the last, creating objects where they are missing. Example: key
        ' a.b.c on an empty object gives {"a":{"b":{"c":v}}}.
        For i As Integer = 0 To parts.Length - 2
            If currentJObject(parts(i)) Is Nothing Then
                currentJObject(parts(i)) = New JObject()
            End If
            currentJObject = CType(currentJObject(parts(i)), JObject)
        Next
        ' Assigning the string replaces whatever the leaf held before, including a whole object.
        currentJObject(parts(parts.Length - 1)) = v
    End Sub

    Private Shared Sub DeleteKey(ByVal config As JObject, ByVal key As String)
        Dim parts As String() = key.Split("."c)
        Dim currentJObject As JObject = config
        ' Stops at the first missing segment, so a path that does not exist changes nothing;
        ' JObject.Remove on an absent leaf is also a no-op.
        For i = 0 To parts.Length - 2
            If currentJObject(parts(i)) Is Nothing Then
                Return
            End If
            currentJObject = CType(currentJObject(parts(i)), JObject)
        Next

        currentJObject.Remove(parts(parts.Length - 1))
    End Sub

    ''' <summary>
    ''' Works on the file directly, without EnsureAppSettingsExists. The set followed by the delete
    ''' leaves an empty VelnoMexApp.MsgBox object in the file.
    ''' </summary>
    Public Shared Sub test()
        Dim fileName As String = PathToUse
        Dim config As JObject = OpenJsonObject(fileName)
        SetValue(config, "VelnoMexApp.MsgBox.StartupReminder", "true")
        Console.WriteLine("Set VelnoMexApp.MsgBox.StartupReminder to true")
        ' Reads from the in-memory object, so the value is visible before anything is saved.
        Dim val As String = GetValue(config, "VelnoMexApp.MsgBox.StartupReminder", "")
        Console.WriteLine("VelnoMexApp.MsgBox.StartupReminder " & val)
        SetValue(config, "VelnoMexApp.MsgBox.StartupReminder", "true")
        Console.WriteLine("Set VelnoMexApp.MsgBox to true")
        DeleteKey(config, "VelnoMexApp.MsgBox.StartupReminder")
        Console.WriteLine("Delete VelnoMexApp.MsgBox")
        ' All of the changes above reach the file only through this single write.
        CloseJsonObject(fileName, config)
        Console.WriteLine("File saved")
    End Sub

End Class
