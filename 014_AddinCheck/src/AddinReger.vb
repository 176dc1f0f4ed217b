' Registers, unregisters and inspects an Excel add-in through the Office Addins registry keys.
' Registering reads the add-in's file path back out of the existing per-user Manifest value and
' checks that the file exists. It then rewrites Description, FriendlyName, LoadBehavior and
' Manifest, and calls DelAllForbiden to clear Excel's disabled-items lists. The StudentVersion
' pair writes under the local machine hive in both 32-bit and 64-bit registry views, but still
' takes the path from the per-user key. The query functions swallow errors and return "" or False
' instead of throwing.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Security.Principal
Imports System.Security.AccessControl

Imports System.Management
Imports System.Management.Instrumentation
Imports System.IO


Imports System.Security
Imports System.Net.Mail

Imports Microsoft.Win32


Public Class AddinReger
    Public Shared Sub DoRegAddin(ByVal addinName As String)
        ' The path comes from the current per-user Manifest value, so re-registering only works
        ' for an add-in whose entry still holds that value; an empty result stops here with a
        ' message.
        Dim sAddinFullName As String = AddinReger.GetAddinFullPath(addinName)
        If (sAddinFullName = "") Then
            MsgBox("无法完成，原因：读取" & addinName & "安装路径失败")
            Exit Sub
        End If
        Try
            If Not IO.File.Exists(sAddinFullName) Then
                MsgBox("无法完成，原因：没有找到插件程序 " & sAddinFullName)
                Exit Sub
            End If

            ' CreateSubKey opens the key or creates it when missing, so this also rebuilds an
            ' entry whose other values were lost, as long as Manifest was readable above.
            Using rgKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey( _
                "Software" & Chr(92) & _
                "Microsoft" & Chr(92) & _
                "Office" & Chr(92) & _
                "Excel" & Chr(92) & _
                "Addins" & Chr(92) & _
                addinName, RegistryKeyPermissionCheck.ReadWriteSubTree _
            )

            rgKey.SetValue("Description", addinName)
            rgKey.SetValue("FriendlyName", addinName)
            ' LoadBehavior 3 tells Office to load the add-in at startup; DoUnRegAddin sets it to 0
            ' instead.
            rgKey.SetValue("LoadBehavior", 3, RegistryValueKind.DWord)
            rgKey.SetValue("Manifest", "file:///" & sAddinFullName & "|vstolocal")
            End Using
            ' Runs only after the key is written, clearing Excel's disabled lists so an add-in
            ' that Excel had turned off is not kept off at the next start.
            AddinReger.DelAllForbiden()
            MsgBox("已重新注册插件" & addinName & "。 请重启Excel")
        Catch ex As Exception
            MsgBox("注册插件" & addinName & "出错：" & Err.Description)
        End Try
    End Sub
    Public Shared Sub DoUnRegAddin(ByVal addinName As String)
        On Error Resume Next
        ' The key is kept and only LoadBehavior becomes 0, so Manifest survives and
        ' GetAddinFullPath can still supply the path for a later DoRegAddin. Any failure, such as
        ' no write access, passes silently because of On Error Resume Next.
        Dim rgKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey( _
                "Software" & Chr(92) & _
                "Microsoft" & Chr(92) & _
                "Office" & Chr(92) & _
                "Excel" & Chr(92) & _
                "Addins" & Chr(92) & _
                addinName, RegistryKeyPermissionCheck.ReadWriteSubTree _
            )
        rgKey.SetValue("LoadBehavior", 0, RegistryValueKind.DWord)
        rgKey.Close()

    End Sub

    Public Shared Sub DoRegAddin_StudentVersion(ByVal addinName As String)
        ' The path is still read from the per-user key, not from the local machine hive, so a
        ' per-user registration must exist before machine-wide entries can be written.
        Dim sAddinFullName As String = AddinReger.GetAddinFullPath(addinName)
        If (sAddinFullName = "") Then
            MsgBox("无法完成，原因：读取" & addinName & "安装路径失败")
            Exit Sub
        End If
        Try
            If Not IO.File.Exists(sAddinFullName) Then
                MsgBox("无法完成，原因：没有找到插件程序 " & sAddinFullName)
                Exit Sub
            End If

            ' Both views of the local machine hive are opened so that 32-bit and 64-bit Excel each
            ' see an entry. Writing there needs administrator rights; without them CreateSubKey
            ' throws and the Catch shows the message.
            Using rgKeyx86 As RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32)
            Using rgKeyx64 As RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)

            Using rgKey As Microsoft.Win32.RegistryKey = rgKeyx86.CreateSubKey( _
                "Software" & Chr(92) & _
                "Microsoft" & Chr(92) & _
                "Office" & Chr(92) & _
                "Excel" & Chr(92) & _
                "Addins" & Chr(92) & _
                addinName, RegistryKeyPermissionCheck.ReadWriteSubTree _
            )
            rgKey.SetValue("Description", addinName)
            rgKey.SetValue("FriendlyName", addinName)
            rgKey.SetValue("LoadBehavior", 3, RegistryValueKind.DWord)
            rgKey.SetValue("Manifest", "file:///" & sAddinFullName & "|vstolocal")
            End Using

            Using rgKey64 As Microsoft.Win32.RegistryKey = rgKeyx64.CreateSubKey( _
                "Software" & Chr(92) & _
                "Microsoft" & Chr(92) & _
                "Office" & Chr(92) & _
                "Excel" & Chr(92) & _
                "Addins" & Chr(92) & _
                addinName, RegistryKeyPermissionCheck.ReadWriteSubTree _
            )
            rgKey64.SetValue("Description", addinName)
            rgKey64.SetValue("FriendlyName", addinName)
            rgKey64.SetValue("LoadBehavior", 3, RegistryValueKind.DWord)
            rgKey64.SetValue("Manifest", "file:///" & sAddinFullName & "|vstolocal")
            End Using
            End Using
            End Using
            AddinReger.DelAllForbiden()
            MsgBox("已重新注册插件" & addinName & "。 请重启Excel")
        Catch ex As Exception
            MsgBox("注册插件" & addinName & "出错：" & Err.Description)
        End Try
    End Sub
    Public Shared Sub DoUnRegAddin_StudentVersion(ByVal addinName As String)
        On Error Resume Next
        Dim rgKeyx86 As RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32)
        Dim rgKeyx64 As RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
        ' DeleteSubKey with True throws when the key is absent. On Error Resume Next skips that,
        ' so the 64-bit delete and both Close calls still run. Unlike DoUnRegAddin, this removes
        ' Manifest as well.
        rgKeyx86.DeleteSubKey( _
                "Software" & Chr(92) & _
                "Microsoft" & Chr(92) & _
                "Office" & Chr(92) & _
                "Excel" & Chr(92) & _
                "Addins" & Chr(92) & _
                addinName, True _
            )
        rgKeyx64.DeleteSubKey( _
                "Software" & Chr(92) & _
                "Microsoft" & Chr(92) & _
                "Office" & Chr(92) & _
                "Excel" & Chr(92) & _
                "Addins" & Chr(92) & _
                addinName, True _
            )
        rgKeyx86.Close()
        rgKeyx64.Close()

    End Sub
    Public Shared Function GetAddinFullPath(ByVal addinName As String) As String
        ' If the add-in key is missing, rgKey is Nothing, GetValue fails and is skipped, and
        ' the function returns "".
        On Error Resume Next
        Dim prefix As String = "file:///"
        Dim suffix As String = "|vstolocal"

        Dim rgKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey( _
            "Software" & Chr(92) & _
            "Microsoft" & Chr(92) & _
            "Office" & Chr(92) & _
            "Excel" & Chr(92) & _
            "Addins" & Chr(92) & _
            addinName _
            )
        ' TryCast yields Nothing when Manifest is not a string value, which leads to the ""
        ' return.
        Dim manUrl As String = TryCast(rgKey.GetValue("Manifest"), String)
        rgKey.Close()
        If Not String.IsNullOrEmpty(manUrl) Then
            If (manUrl.Length > prefix.Length + suffix.Length) Then
                Return manUrl.Substring(prefix.Length, manUrl.Length - prefix.Length - suffix.Length)
            End If
        End If
        Return ""
    End Function
    Public Shared Function GetAddinIsExistReg(ByVal addinName As String) As Boolean
        On Error Resume Next
        Dim rgKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey( _
                        "Software" & Chr(92) & _
                        "Microsoft" & Chr(92) & _
                        "Office" & Chr(92) & _
                        "Excel" & Chr(92) & _
                        "Addins" & Chr(92) & _
                        addinName _
                    )
        If (Not rgKey Is Nothing) Then
            Dim loadBh As Object = rgKey.GetValue("LoadBehavior")
            rgKey.Close()
            ' True whenever LoadBehavior exists, whatever its value, so an add-in set to 0 by
            ' DoUnRegAddin still counts as registered.
            If Not loadBh Is Nothing Then
                Return True
            End If
        End If
        Return False
    End Function
    Public Shared Function GetAddinLoadBehavior(ByVal addinName As String) As String
        On Error Resume Next
        Dim rgKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey( _
            "Software" & Chr(92) & _
            "Microsoft" & Chr(92) & _
            "Office" & Chr(92) & _
            "Excel" & Chr(92) & _
            "Addins" & Chr(92) & _
            addinName _
            )
        If (Not rgKey Is Nothing) Then
            Dim loadBh As Object = rgKey.GetValue("LoadBehavior")
            rgKey.Close()
            If Not loadBh Is Nothing Then
                ' A DWord comes back boxed as an Integer, so a registered add-in gives "3" and an
                ' unregistered one gives "0"; "" means the key or the value is missing.
                Return loadBh.ToString()
            End If
        End If
        Return ""
    End Function
    ''' 删除excel的禁用插件，这个方法不建议使用，它和“自动禁用”完全一样，"自动禁用"也是把插件禁用。 我们检查Excel的禁用插件名单不应该采用“自动禁用”。
    ''' 尽量不要删除禁用插件，我们应该提示用户修复异常的加载项。
    Public Shared Function DelAllForbiden() As Integer
        On Error Resume Next
        Dim ret As Integer = 0
        Dim sVersion() As String = {"12.0", "14.0", "15.0", "16.0"}
        ' Each listed Office version keeps its own Resiliency key; versions that are not installed
        ' simply have no key and are skipped below.
        For Each v In sVersion
            Dim rgKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey( _
                        "Software" & Chr(92) & _
                        "Microsoft" & Chr(92) & _
                        "Office" & Chr(92) & _
                        v & Chr(92) & _
                        "Excel" & Chr(92) & _
                        "Resiliency" & Chr(92) & _
                        "DisabledItems" _
                    )
            ' This read-only open only tests whether DisabledItems exists.
            If (rgKey Is Nothing) Then Continue For
            rgKey.Close()
            ' Reopened writable on the parent, because a subkey is deleted through its parent key.
            rgKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey( _
                "Software" & Chr(92) & _
                "Microsoft" & Chr(92) & _
                "Office" & Chr(92) & _
                v & Chr(92) & _
                "Excel" & Chr(92) & _
                "Resiliency" _
            , True)
            ' Deletes the whole DisabledItems key, which clears every add-in Excel disabled for
            ' that version, not just this one. DeleteSubKey throws if DisabledItems has subkeys,
            ' and that error is skipped.
            rgKey.DeleteSubKey("DisabledItems")
            rgKey.Close()
            rgKey = Nothing
        Next
        Return ret
    End Function
End Class
