Imports Microsoft.Win32

''' <summary>
''' Excel 的 VBA 工程访问设置
''' </summary>
Public Class VBEHelper
    ''' <summary>
    ''' 设置“信任对 VBA 工程对象模型的访问”（当前 Excel 版本的 Security\AccessVBOM）
    ''' </summary>
    Public Shared Sub SetTrustVBA(isTrust As Boolean)
        Try
            Dim keyPath = $"Software\Microsoft\Office\{GLB.xlApp.Version}\Excel\Security"
            Using key = Registry.CurrentUser.CreateSubKey(keyPath)
                key.SetValue("AccessVBOM", If(isTrust, 1, 0), RegistryValueKind.DWord)
            End Using
        Catch ex As Exception
            Utils.Log.Err("SetTrustVBA: " & ex.Message)
        End Try
    End Sub
End Class
