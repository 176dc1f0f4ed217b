''' <summary>
''' Keeps one installed flag per application name through AppSettingHelper, under segment
''' VELNOMEX_APPS and key IsInstalled. The getter returns defaultValue when nothing is stored, and
''' stored text that Convert.ToBoolean rejects yields False instead of an exception.
''' </summary>
Public Class AppReg
    Private m_AppName As String = ""
    Private m_SegName As String = "VELNOMEX_APPS"
    Public Sub New(ByVal AppName As String)
        m_AppName = AppName
    End Sub

    Public Function GetLocalIsInstalled(defaultValue As Boolean) As Boolean
        On Error Resume Next
        Dim Installed As String = ""
        Installed = AppSettingHelper.GetValue(m_SegName, m_AppName, "IsInstalled", "")
        If Installed = "" Then
            Return defaultValue
        End If
        Return Convert.ToBoolean(Installed)
    End Function

    Public Sub SetLocalIsInstalled(ByVal IsInstalled As Boolean)
        AppSettingHelper.SetValue(m_SegName, m_AppName, "IsInstalled", IsInstalled.ToString())
    End Sub
End Class
