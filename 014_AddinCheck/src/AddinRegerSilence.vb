' Registers, switches off, unregisters and queries an Excel add-in through its entry under the
' Office Excel Addins registry key. Both registration methods first take the file path from the
' existing per-user Manifest via GetAddinFullPath, so they act only on an add-in already listed
' under HKEY_CURRENT_USER whose file still exists. After writing, each calls DelAllForbiden to
' clear Excel's disabled-items lists so the add-in can load again. The query methods report
' whether the per-user entry has a LoadBehavior value and what that value is.
Imports Microsoft.Win32

'专管建行手注册，不再需要注道理了！！
Public Class AddinRegerSilence
    ''' <summary>
    ''' 注册3功能区
    ''' </summary>
    ''' <param name="addinName">建行手课件部分文件名：1【阳光开户】 2【5路由】 3【阳光基金】</param>
    ''' <remarks></remarks>
    Public Shared Sub DoRegAddin(ByVal addinName As String)
        ' An unregistered add-in yields an empty path, so nothing is written.
        Dim fullPath As String = AddinRegerSilence.GetAddinFullPath(addinName)
        If fullPath = "" Then Return

        Try
            If System.IO.File.Exists(fullPath) = False Then Return

            Dim rgKey As RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Office\Excel\Addins\" & addinName, RegistryKeyPermissionCheck.ReadWriteSubTree)
            rgKey.SetValue("Description", addinName)
            rgKey.SetValue("FriendlyName", addinName)
            rgKey.SetValue("LoadBehavior", 3, RegistryValueKind.DWord)
            rgKey.SetValue("Manifest", "file:///" + fullPath + "|vstolocal")
            rgKey.Close()

            ' Reached only when every write above succeeded; any error in this block is swallowed.
            DelAllForbiden()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' 反注册
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub DoUnRegAddin(ByVal addinName As String)
        On Error Resume Next

        ' The entry is kept with LoadBehavior 0 rather than deleted, so GetAddinIsExistReg still
        ' returns True and DoRegAddin can later read the Manifest and turn loading back on.
        Dim rgKey As RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Office\Excel\Addins\" & addinName, RegistryKeyPermissionCheck.ReadWriteSubTree)
        rgKey.SetValue("LoadBehavior", 0, RegistryValueKind.DWord) 'Does not load automatically when Excel starts.
        rgKey.Close()

    End Sub
    ''' <summary>
    ''' 唯一一次要求用户输入密码的，也是不确定性，安装速度很慢，不确定性也有可能分配不到管理员权限没有权限，挂起，
    ''' </summary>
    ''' <param name="addinName">建行手课件部分文件名：1【阳光开户】 2【5路由】 3【阳光基金】</param>
    ''' <remarks></remarks>
    Public Shared Sub DoRegAddin_StudentVersion(ByVal addinName As String)
        ' Writes under HKEY_LOCAL_MACHINE, which needs administrator rights, but the path still
        ' comes from the per-user entry.
        Dim fullPath As String = AddinRegerSilence.GetAddinFullPath(addinName)
        If fullPath = "" Then Return

        Try
            If System.IO.File.Exists(fullPath) = False Then Return

            'HKEY_LOCAL_MACHINE\Software\Wow6432Node\Microsoft\Office\Excel\Addins
            Dim rgKeyx86 As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32)  'x86
            Dim rgKeyx64 As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)  'x64

            ' The same four values are written into both the 32-bit and the 64-bit registry views,
            ' so the entry exists in each.
            Dim rgKey As RegistryKey = rgKeyx86.CreateSubKey("Software\Microsoft\Office\Excel\Addins\" & addinName, RegistryKeyPermissionCheck.ReadWriteSubTree)
            rgKey.SetValue("Description", addinName)
            rgKey.SetValue("FriendlyName", addinName)
            rgKey.SetValue("LoadBehavior", 3, RegistryValueKind.DWord)
            rgKey.SetValue("Manifest", "file:///" + fullPath + "|vstolocal")

            Dim rgKey64 As RegistryKey = rgKeyx64.CreateSubKey("Software\Microsoft\Office\Excel\Addins\" & addinName, RegistryKeyPermissionCheck.ReadWriteSubTree)
            rgKey64.SetValue("Description", addinName)
            rgKey64.SetValue("FriendlyName", addinName)
            rgKey64.SetValue("LoadBehavior", 3, RegistryValueKind.DWord)
            rgKey64.SetValue("Manifest", "file:///" + fullPath + "|vstolocal")
            rgKey.Close()
            rgKey64.Close()
            rgKeyx86.Close()
            rgKeyx64.Close()

            DelAllForbiden()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' 反注册
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub DoUnRegAddin_StudentVersion(ByVal addinName As String)
        On Error Resume Next

        'HKEY_LOCAL_MACHINE\Software\Wow6432Node\Microsoft\Office\Excel\Addins
        Dim rgKeyx86 As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32)  'x86
        Dim rgKeyx64 As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)  'x64

        ' Under On Error Resume Next, a key missing in one view does not stop the delete in the
        ' other.
        rgKeyx86.DeleteSubKey("Software\Microsoft\Office\Excel\Addins\" & addinName, True) '卸载完毕！
        rgKeyx64.DeleteSubKey("Software\Microsoft\Office\Excel\Addins\" & addinName, True)
        rgKeyx86.Close()
        rgKeyx64.Close()
    End Sub

    ''' <summary>
    ''' 取Addin的全路径
    ''' </summary>
    ''' <param name="addinName">建行手课件部分文件名：1【阳光开户】 2【5路由】 3【阳光基金】</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAddinFullPath(ByVal addinName As String) As String
        ' If the key is missing, rgKey is Nothing and GetValue raises; Manifest stays Nothing and
        ' the result is an empty string.
        On Error Resume Next
        Dim prefix As String = "file:///"
        Dim suffix As String = "|vstolocal"

        Dim rgKey As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\Excel\Addins\" & addinName)
        Dim Manifest As String = TryCast(rgKey.GetValue("Manifest"), String)
        rgKey.Close()
        If String.IsNullOrEmpty(Manifest) Then
            Return ""
        Else
            If Manifest.Length > prefix.Length + suffix.Length Then
                Return Manifest.Substring(prefix.Length, Manifest.Length - prefix.Length - suffix.Length)
            End If
        End If

        Return ""
    End Function
    ''' <summary>
    ''' 检查addin的注册项是否存在
    ''' </summary>
    ''' <param name="addinName">建行手课件部分文件名：1【阳光开户】 2【5路由】 3【阳光基金】</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAddinIsExistReg(ByVal addinName As String) As Boolean
        On Error Resume Next
        Dim rgKey As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\Excel\Addins\" & addinName)
        ' True for any value, including the 0 left by DoUnRegAddin.
        If rgKey IsNot Nothing Then
            Dim loadBh As Object = rgKey.GetValue("LoadBehavior")
            rgKey.Close()
            If loadBh IsNot Nothing Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' 检查addin的加载属性，如果为2 或3则要求加载
    ''' </summary>
    ''' <param name="addinName">建行手课件部分文件名：1【阳光开户】 2【5路由】 3【阳光基金】</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAddinLoadBehavior(ByVal addinName As String) As String
        On Error Resume Next
        Dim rgKey As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\Excel\Addins\" & addinName)
        If rgKey IsNot Nothing Then
            Dim loadBh As Object = rgKey.GetValue("LoadBehavior")
            rgKey.Close()
            If loadBh IsNot Nothing Then
                ' A DWORD 3 comes back as "3"; a missing key or value gives "".
                Return loadBh.ToString
            Else
                Return ""
            End If
        Else
            Return ""
        End If
    End Function

    Public Shared Function DelAllForbiden() As Integer
        On Error Resume Next
        Dim i As Integer = 0

        ' For each Office version number, the DisabledItems key under Excel\Resiliency is deleted
        ' only if it exists. An error on one version moves on to the next.
        Dim ver As String() = New String() {"12.0", "14.0", "15.0", "16.0"}
        For Each it As String In ver
            Dim correctKey As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\" & it & "\Excel\Resiliency\DisabledItems")
            If correctKey IsNot Nothing Then
                correctKey.Close()
                'HKEY_CURRENT_USER\Software\Microsoft\Office\16.0\Excel\Resiliency\DisabledItems
                Dim rgKey As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\" & it & "\Excel\Resiliency", True)
                rgKey.DeleteSubKey("DisabledItems")
                rgKey.Close()

                rgKey = Nothing
            Else
                Continue For
            End If
        Next

        Return i
    End Function


End Class
