Imports System.IO
Imports System.Security.AccessControl
Imports Microsoft.Win32

''' <summary>
''' 工具市场（ProAddins_Form）：工具目录、会员一键启用状态、功能区刷新
''' </summary>
Public Module ProAddins
    ''' <summary>
    ''' 工具目录（名称、分类、下载地址）。目录由工具市场的服务下发，本机没有时为空。
    ''' </summary>
    Public g_SoftItems As New List(Of SoftItem)

    Public Function VelnoMexVip_GetState() As Boolean
        Return AppSettingHelper.GetValue("VELNOMEX_APPS", "VelnoMexVip", "IsOn", "") = "True"
    End Function

    Public Sub VelnoMexVip_SetState(isOn As Boolean)
        AppSettingHelper.SetValue("VELNOMEX_APPS", "VelnoMexVip", "IsOn", isOn.ToString())
    End Sub

    ''' <summary>
    ''' 内置工具开关后重绘功能区
    ''' </summary>
    Public Sub UI_RefreshInnerRibbon()
        ' Invalidate makes the ribbon ask its callbacks for every control's state again, so
        ' changed tool switches show at once. Before the ribbon object has been stored this does
        ' nothing and raises no error.
        If GLB.xlRibbonUI IsNot Nothing Then GLB.xlRibbonUI.Invalidate()
    End Sub

    Public Sub UI_ActiveTab(appName As String)
        ' On Error Resume Next hides any failure of ActivateTab, such as a tab id that does not
        ' exist, so the caller gets no sign that the tab was not shown.
        On Error Resume Next
        If GLB.xlRibbonUI IsNot Nothing Then GLB.xlRibbonUI.ActivateTab(appName)
    End Sub
End Module

''' <summary>
''' 外部工具：Excel 的 COM 加载项（ProgId 即工具名）与 AppPath\Tools 下的独立程序
''' </summary>
Public Class ProAddinsHelper

    Private Shared Function FindAddin(appName As String) As Microsoft.Office.Core.COMAddIn
        ' The add-ins are searched one by one, and ProgId is compared without regard to letter
        ' case. The first match is returned, and Nothing is returned when no add-in matches.
        For Each a As Microsoft.Office.Core.COMAddIn In GLB.xlApp.COMAddIns
            If String.Equals(a.ProgId, appName, StringComparison.OrdinalIgnoreCase) Then Return a
        Next
        Return Nothing
    End Function

    Public Shared Function isAddinOn(appName As String) As Boolean
        Try
            Dim a = FindAddin(appName)
            ' An add-in that is not installed and any COM error both count as not connected.
            Return a IsNot Nothing AndAlso a.Connect
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function isToolIn(appName As String) As Boolean
        ' A tool counts as present only when AppPath\Tools\<name>\<name>.exe exists. A tool folder
        ' without that exact file name gives False.
        Return File.Exists(Path.Combine(GLB.AppPath, "Tools", appName, appName & ".exe"))
    End Function

    ''' <summary>
    ''' 连接加载项；成功返回 "ok"，否则返回原因
    ''' </summary>
    Public Shared Function StartAddin(appName As String) As String
        Return SetConnect(appName, True)
    End Function

    Public Shared Function StopAddin(appName As String) As String
        Return SetConnect(appName, False)
    End Function

    Private Shared Function SetConnect(appName As String, isOn As Boolean) As String
        Try
            Dim a = FindAddin(appName)
            ' A missing add-in gives a message instead of an exception. Callers must compare the
            ' result with "ok" to tell success from failure.
            If a Is Nothing Then Return "未安装加载项：" & appName
            ' Setting Connect loads or unloads the add-in in the running Excel. Any error from
            ' that becomes the returned message text.
            a.Connect = isOn
            Return "ok"
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' 清除“禁止加载”：加载项注册项的 LoadBehavior 恢复为启动时加载（3）
    ''' </summary>
    Public Shared Sub DelForbiden(appName As String)
        Try
            ' The per-user key is opened for writing. If the key does not exist, nothing is
            ' created or changed. Failures such as denied access are logged and not raised.
            Using key = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\Excel\Addins\" & appName, True)
                If key IsNot Nothing Then key.SetValue("LoadBehavior", 3, RegistryValueKind.DWord)
            End Using
        Catch ex As Exception
            Utils.Log.Err("DelForbiden: " & ex.Message)
        End Try
    End Sub
End Class

''' <summary>
''' 目录权限
''' </summary>
Public Class SafetyHelper
    ''' <summary>
    ''' 给当前用户加上目录的完全控制（下载、解压到该目录前）
    ''' </summary>
    Public Shared Sub AddSecurityControll2Folder(dirPath As String)
        Try
            Dim di As New DirectoryInfo(dirPath)
            Dim sec = di.GetAccessControl()
            sec.AddAccessRule(New FileSystemAccessRule(Environment.UserDomainName & "\" & Environment.UserName, FileSystemRights.FullControl,
                                                       InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, PropagationFlags.None, AccessControlType.Allow))
            ' The added rule has no effect on disk until the changed descriptor is written back
            ' here.
            di.SetAccessControl(sec)
        Catch ex As Exception
            Utils.Log.Err("AddSecurityControll2Folder: " & ex.Message)
        End Try
    End Sub
End Class
