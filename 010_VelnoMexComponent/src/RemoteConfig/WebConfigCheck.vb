' Runs a throttled remote configuration check. When the stored last-check time is more than five
' days old, it first records the current time. It then builds an info string from the host name,
' the OS version, the Excel version, the first IPv4 address and up to 14 COM add-in ProgIds, and
' passes it in a query URL to WebConfigText.GetUrlText. The timestamp is kept in app settings
' under section "WebConfigTip", key "lastCheckTime", which the read and write helpers share.
Imports VelnoMex.Component
Imports Microsoft.Office.Interop.Excel
Imports System.Net

Namespace Global.RemoteConfig
Module WebConfigCheck
    Private KEY_WEBCONFIG_TIP As String = "WebConfigTip"

    Public Sub CheckWebConfig()
        ' Any failing statement, such as Excel being unavailable, is skipped and execution
        ' continues with the next one.
        On Error Resume Next
        If Not IsNeedCheck() Then
            Return
        End If

        ' The time is stored before the request is made, so a failed or slow request still defers
        ' the next attempt by five days.
        WriteLastCheckTime(DateTime.Now)

        VelnoMex.Utils.CommHelper.PR("开始检查远程webconfig")

        Dim urlS As String = ""

        ' Each segment begins with its label, and the segments are joined with no separator and no
        ' URL encoding.
        urlS += "ip:" + Dns.GetHostName()
        urlS += "系统:" + Environment.OSVersion.ToString()
        urlS += "OFFICE版本:" + VelnoMex.Constant.GLB.xlApp.Version
        urlS += "加载项:" + GetLocalIP()
        urlS += "COM加载项:" + GetComAddIns()

        Dim webConfig As New VelnoMex.Component.WebConfigText()
        Dim url As String = ""
        Dim cacheFile As String = ""
        If webConfig.GetUrlText("https://update.example/webconfig?info=" + urlS, url, cacheFile) = False Then
            Return
        End If


    End Sub

    Private Function GetLocalIP() As String
        On Error Resume Next
        Dim ips As String = ""
        Dim addressList As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName)
        ' The first address of any family is taken as a fallback, so a host with no IPv4 address
        ' still reports something; the loop replaces it with the first InterNetwork (IPv4)
        ' address.
        ips = addressList.AddressList(0).ToString

        For Each ip As System.Net.IPAddress In addressList.AddressList
            If ip.AddressFamily.ToString = "InterNetwork" Then
                ips = ip.ToString
                Exit For
            End If
        Next

        Return ips
    End Function


    Private Function GetComAddIns() As String
        On Error Resume Next
        Dim result As String = ""

        Dim i As Integer = 0
        For Each oCom As Microsoft.Office.Core.COMAddIn In VelnoMex.Constant.GLB.xlApp.COMAddIns
            i += 1
            ' The counter is raised before this test, so the 15th add-in leaves the loop before it
            ' is appended; at most 14 ProgIds are returned, each prefixed with ";", as in ";A;B".
            If i >= 15 Then
                Exit For
            End If
            result += ";" + oCom.ProgId
        Next

        Return result
    End Function


#Region "CACHE"
    Private Function IsNeedCheck() As Boolean
        Dim cacheDate As DateTime = ReadLastCheckTime()
        Dim iDateSpan As System.TimeSpan = DateTime.Now - cacheDate

        ' For example, a last check six days ago gives 6 > 5 and returns True, while exactly five
        ' days ago returns False.
        If iDateSpan.TotalDays > 5 Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' 读取上次检测时间
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ReadLastCheckTime() As DateTime
        Dim sValue As String = AppSettingHelper.GetValue(KEY_WEBCONFIG_TIP, "lastCheckTime", "", "")

        Try
            Dim result As DateTime = Convert.ToDateTime(sValue)
            Return result

        Catch ex As Exception
            ' An empty or unparsable value yields a time ten days back, which IsNeedCheck treats
            ' as due.
            Return DateTime.Now.AddDays(-10)
        End Try

    End Function


    ''' <summary>
    ''' 写入检测时间
    ''' </summary>
    ''' <param name="cacheDate"></param>
    ''' <remarks></remarks>
    Private Sub WriteLastCheckTime(ByVal cacheDate As DateTime)
        On Error Resume Next
        ' The time is written with the current culture's ToString, and Convert.ToDateTime reads it
        ' back with the same culture.
        AppSettingHelper.SetValue(KEY_WEBCONFIG_TIP, "lastCheckTime", "", cacheDate.ToString)
    End Sub


#End Region
End Module
End Namespace
