''' <summary>
''' Decides whether an update check is due and whether the server offers a newer version.
''' isNeedUpdate fetches a version string through WebConfigText.GetUrlText and returns True only
''' when IsBiggerVersion finds it newer than Constant.GLB.Version. It compares major, minor, build
''' and an optional fourth part numerically, so 1.2.10 beats 1.2.9, and an empty fetch or fewer than
''' three dot parts gives False. isCanUpdate needs the enable flag (a missing value counts as on)
''' and more than 7 days since the stored check time, which defaults to 8 days ago so a first run
''' passes. Only WriteLastDate moves that time forward.
''' </summary>
Public Class SoftwareVersion
    Private Shared ini_section As String = "AppSetting"

    Public Shared Function isNeedUpdate(ByRef errMsg As String) As Boolean
        On Error Resume Next
        errMsg = ""
        Dim serverFp As String = GetServerVersion(errMsg)
        If serverFp.Trim().Length = 0 Then
            Return False
        End If

        If IsBiggerVersion(Constant.GLB.Version, serverFp) Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' 获取服务器的最新版本号
    ''' </summary>
    Private Shared Function GetServerVersion(ByRef errMsg As String) As String
        On Error Resume Next
        Dim wcf As New WebConfigText()
        Dim Text As String = ""

        Dim res As Boolean = wcf.GetUrlText("http://update.example/version.txt", Text, errMsg)
        If Not res Then
            Return ""
        End If

        Return Text
    End Function

    ''' <summary>
    ''' 比较版本号，新版本是否大于当前版本
    ''' </summary>
    ''' <param name="curVersion">当前版本</param>
    ''' <param name="newVersion">新版本</param>
    Private Shared Function IsBiggerVersion(ByVal curVersion As String, ByVal newVersion As String) As Boolean
        On Error Resume Next
        If curVersion Is Nothing Or newVersion Is Nothing Then
            Return False
        End If

        Dim curArr() As String = curVersion.Split(New Char() {"."c})
        Dim newArr() As String = newVersion.Split(New Char() {"."c})
        If curArr.Length < 3 Or newArr.Length < 3 Then
            Return False
        End If

        Dim newMajor As Integer = Convert.ToInt32(newArr(0))
        Dim newMinor As Integer = Convert.ToInt32(newArr(1))
        Dim newBuild As Integer = Convert.ToInt32(newArr(2))
        Dim newRevision As Integer = 0
        If Not newArr.Length < 4 Then
            newRevision = Convert.ToInt32(newArr(3))
        End If

        Dim curMajor As Integer = Convert.ToInt32(curArr(0))
        Dim curMinor As Integer = Convert.ToInt32(curArr(1))
        Dim curBuild As Integer = Convert.ToInt32(curArr(2))
        Dim curRevision As Integer = 0
        If Not curArr.Length < 4 Then
            curRevision = Convert.ToInt32(curArr(3))
        End If

        If newMajor > curMajor Then
            Return True
        End If
        If newMajor < curMajor Then
            Return False
        End If
        If newMinor > curMinor Then
            Return True
        End If
        If newMinor < curMinor Then
            Return False
        End If
        If newBuild > curBuild Then
            Return True
        End If
        If newBuild < curBuild Then
            Return False
        End If
        If newRevision > curRevision Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' 获取服务器的版本信息
    ''' </summary>
    Public Shared Function GetServerUpdateFp(ByRef errMsg As String) As String
        On Error Resume Next
        Dim wcf As New WebConfigText()
        Dim Text As String = ""

        Dim res As Boolean = wcf.GetUrlText(Constant.GLB.WebConfigurl, Text, errMsg)
        If Not res Then
            Return ""
        End If

        Return Text

    End Function

    ''' <summary>
    ''' 是否可以检查软件更新
    ''' </summary>
    Public Shared Function isCanUpdate() As Boolean

        If Not ReadEnUpdate() Then Return False
        Dim last As DateTime = ReadLastDate()
        Dim now As DateTime = DateTime.Now
        Dim toalHours As Double = (now - last).TotalDays

        If toalHours > 7 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' 读取上次检查时间
    ''' </summary>
    Public Shared Function ReadLastDate() As DateTime

        On Error Resume Next
        Dim date_str As String = AppSettingHelper.GetValue(ini_section, "配置", "上次检查时间", "")
        Dim last As DateTime = DateTime.Now.AddDays(-8)
        If date_str <> "" Then
            last = Convert.ToDateTime(date_str)
        End If

        Return last
    End Function

    ''' <summary>
    ''' 写入上次检查更新时间
    ''' </summary>
    Public Shared Sub WriteLastDate(ByVal dt As DateTime)
        On Error Resume Next
        AppSettingHelper.SetValue(ini_section, "配置", "上次检查时间", dt.ToString())
    End Sub

    ''' <summary>
    ''' 读取是否启用更新
    ''' </summary>
    Public Shared Function ReadEnUpdate() As Boolean
        On Error Resume Next
        Dim str As String = AppSettingHelper.GetValue(ini_section, "配置", "是否启用更新", "")

        If str = "" Then
            Return True
        End If
        Return Convert.ToBoolean(str)
    End Function

    ''' <summary>
    ''' 写入是否启用更新
    ''' </summary>
    Public Shared Sub WriteEnUpdate(ByVal b As Boolean)
        On Error Resume Next

        AppSettingHelper.SetValue(ini_section, "配置", "是否启用更新", b.ToString())
    End Sub

    Public Shared Function ReadUpUserData() As Boolean
        On Error Resume Next
        Dim str As String = AppSettingHelper.GetValue(ini_section, "配置", "是否更新用户数据", "")

        If str = "" Then
            Return True
        End If
        Return Convert.ToBoolean(str)
    End Function


    Public Shared Sub WriteUpUserData(ByVal b As Boolean)
        On Error Resume Next

        AppSettingHelper.SetValue(ini_section, "配置", "是否更新用户数据", b.ToString())
    End Sub

End Class
