Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.Net
Imports Microsoft.Win32
Imports VelnoMex.Utils

Module ClientReport
    ''' <summary>
    ''' Section name passed to AppSettingHelper, so the last-report date is read from and written to
    ''' the same place.
    ''' </summary>
    Private m_RegSectionName As String = "VelnoMex"


    ''' <summary>
    ''' Runs only when the last report is more than five days old. Each value is appended as an
    ''' "&amp;Name=value" pair after the action parameter already in the URL. Because of On Error
    ''' Resume Next, a failing value lookup does not stop the report.
    ''' </summary>
    Public Sub DoReportClient()
        On Error Resume Next
        If Not isCanReport() Then Exit Sub
        ' The date is saved before the request is sent, so a failed request is not retried until
        ' the next five-day window.
        WriteReportDate(DateTime.Now)
        CommHelper.PR("检查客户端..")

        Dim cs1 As String = ""
        cs1 = cs1 & "&HoseName=" & Dns.GetHostName
        cs1 = cs1 & "&OSVersion=" & Environment.OSVersion.ToString
        cs1 = cs1 & "&OfficeVer=" & Constant.GLB.xlApp.Version
        cs1 = cs1 & "&IP=" & GetIp()
        cs1 = cs1 & "&Addins=" & GetAddins()

        Dim WCT As New WebConfigText
        Dim results As String = ""
        Dim errm As String = ""
        ' Only the success flag is checked; the response text and error message are not used.
        Dim iss As Boolean = WCT.GetUrlText("http://www.reports.example/WebService/app.aspx?action=DoReportClient" & cs1, results, errm)
        If iss = False Then Exit Sub
    End Sub

    Private Function GetIp() As String
        On Error Resume Next
        Dim sip As String = ""
        Dim thisHost As IPHostEntry = Dns.GetHostEntry(Dns.GetHostName)
        ' Falls back to the first address of any family. If the host lookup fails, an empty string
        ' is returned.
        sip = thisHost.AddressList(0).ToString
        For Each hostAddress As IPAddress In thisHost.AddressList
            If hostAddress.AddressFamily.ToString = "InterNetwork" Then
                sip = hostAddress.ToString()
                Exit For
            End If
        Next
        Return sip
    End Function

    Private Function GetAddins() As String
        On Error Resume Next
        Dim addinsStr As String = ""
        Dim addinCount As Integer = 0
        For Each comAddin As COMAddIn In Constant.GLB.xlApp.COMAddIns
            addinCount += 1
            ' The counter is raised before this check, so the loop ends on the 15th add-in. The
            ' string holds at most 14 ProgIds, each prefixed by "-", for example "-A-B".
            If addinCount >= 15 Then Exit For
            addinsStr = addinsStr & "-" & comAddin.ProgId
        Next
        Return addinsStr
    End Function


    Private Function isCanReport() As Boolean
        Dim reportDT As Date = ReadReportDate() '最后一次上传时间
        Dim daysSinceReport = (Date.Now - reportDT).TotalDays
        ' For example, a report 6 days ago gives 6 > 5, which is True; exactly 5 days gives False.
        If daysSinceReport > 5 Then Return True
        Return False
    End Function

    Private Function ReadReportDate() As Date
        Dim dtStr = AppSettingHelper.GetValue(m_RegSectionName, "ClientInfo", "ReDate", "")
        Dim RetDT As Date
        Try
            RetDT = Convert.ToDateTime(dtStr)
        Catch ex As Exception
            ' A missing or unparsable date counts as ten days ago, so the first run reports.
            RetDT = Date.Now.AddDays(-10)
        End Try
        Return RetDT
    End Function

    Private Sub WriteReportDate(ByVal dt As Date)
        On Error Resume Next
        ' The date is written with the current culture's format, which is the format
        ' Convert.ToDateTime reads back.
        AppSettingHelper.SetValue(m_RegSectionName, "ClientInfo", "ReDate", dt.ToString)
    End Sub

End Module
