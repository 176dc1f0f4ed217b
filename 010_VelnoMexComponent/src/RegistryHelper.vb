Imports Microsoft.Win32
Namespace Global.VelnoMex
Public Class RegistryHelper
    ''' <summary>VB settings application name of the add-in's general settings.</summary>
    Private Const App_Registry_Key As String = "VelnoMex"
    ''' <summary>
    ''' Reads from the VB settings store in the add-in's General section. A missing entry gives the
    ''' empty default, and errors also give an empty string.
    ''' </summary>
    Public Shared Function getRegistry(ByVal strKey As String) As String
        On Error Resume Next
        Dim s As String = ""
        s = GetSetting(App_Registry_Key, "General", strKey, "")
        If Err.Number > 0 Then Return ""
        Return s
    End Function

    ''' <summary>
    ''' On Error Resume Next suppresses errors, so the result is True even when the save fails.
    ''' </summary>
    Public Shared Function setRegistry(ByVal strKey As String, ByVal strVal As String) As Boolean
        On Error Resume Next
        SaveSetting(App_Registry_Key, "General", strKey, strVal)
        Return True
    End Function

    '取得某路径下的值
    Public Shared Function GetValue(ByVal appName As String, ByVal key As String, ByVal defaultValue As String) As String
        Dim v1 As String = ""

        Try
            Dim sKey As RegistryKey = Registry.CurrentUser
            Using sKey2 As RegistryKey = sKey.OpenSubKey("Software\" & appName)
                If sKey2 IsNot Nothing Then
                    v1 = sKey2.GetValue(key, defaultValue)
                End If
            End Using
        Catch ex As Exception
        End Try

        Return v1
    End Function

    '设置某路径下的值
    Public Shared Function SetValue(ByVal appName As String, ByVal key As String, ByVal v As String) As Boolean
        Dim b As Boolean

        b = False
        Try
            Dim sKey As RegistryKey = Registry.CurrentUser
            Using sKey2 As RegistryKey = sKey.CreateSubKey("Software\" & appName)
                If sKey2 IsNot Nothing Then
                    sKey2.SetValue(key, v)
                    b = True
                End If
            End Using
        Catch ex As Exception
        End Try
        Return b
    End Function

    '删除key
    Public Shared Function DeleteKey(ByVal appName As String, ByVal key As String) As Boolean
        Dim b As Boolean

        b = False
        Try
            Dim sKey As RegistryKey = Registry.CurrentUser
            ' Opened writable because deleting a subkey needs write access to its parent.
            Using sKey2 As RegistryKey = sKey.OpenSubKey("Software\" & appName, True)
                If sKey2 IsNot Nothing Then
                    sKey2.DeleteSubKey(key)
                    b = True
                End If
            End Using
        Catch ex As Exception
        End Try
        Return b
    End Function

    '取得某路径下的值
    Public Shared Function GetValue(ByVal seg0 As String, ByVal seg1 As String, ByVal key As String, ByVal defaultValue As String) As String
        Dim v1 As String = ""

        Try
            Dim sKey As RegistryKey = Registry.CurrentUser
            Using sKey2 As RegistryKey = sKey.OpenSubKey("Software\" & seg0 & "\" & seg1)
                If sKey2 IsNot Nothing Then
                    v1 = sKey2.GetValue(key, defaultValue)
                End If
            End Using
        Catch ex As Exception
        End Try

        Return v1
    End Function

    '设置某路径下的值
    Public Shared Function SetValue(ByVal seg0 As String, ByVal seg1 As String, ByVal key As String, ByVal v As String) As Boolean
        Dim b As Boolean

        b = False
        Try
            Dim sKey As RegistryKey = Registry.CurrentUser
            Using sKey2 As RegistryKey = sKey.CreateSubKey("Software\" & seg0 & "\" & seg1)
                If sKey2 IsNot Nothing Then
                    sKey2.SetValue(key, v)
                    b = True
                End If
            End Using
        Catch ex As Exception
        End Try
        Return b
    End Function

End Class
End Namespace
