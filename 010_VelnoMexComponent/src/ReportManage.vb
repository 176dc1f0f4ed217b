' Caches two report flags from the Sys section of the app settings: whether the report settings
' button is shown, and whether there are only form-type reports. The first read of either property
' loads both flags through InitReportSettings and sets isInited, so later reads use the cached
' fields. The property setters change only the cache. The Write methods also save the value and
' ignore storage errors.
Imports VelnoMex.Constant

Public Class ReportManage

    ''' <summary>
    ''' 是否显示报表设置按钮
    ''' </summary>
    Private Shared _IsShowReport As Boolean = False
    ''' <summary>
    ''' 是否只有表单类型的报表
    ''' </summary>
    Private Shared _IsOnlyFormReport As Boolean = True
    ''' <summary>
    ''' 是否已经读取报表设置
    ''' </summary>
    Private Shared isInited As Boolean = False

    Public Shared Property IsShowReport
        Get
            ' A value assigned through a setter before this first read is replaced by the stored
            ' setting when the load runs.
            If isInited = False Then
                InitReportSettings()
                isInited = True
            End If
            Return _IsShowReport
        End Get
        Set(ByVal value)
            _IsShowReport = value
        End Set
    End Property
    Public Shared Property IsOnlyFormReport
        Get
            If isInited = False Then
                InitReportSettings()
                isInited = True
            End If
            Return _IsOnlyFormReport
        End Get
        Set(ByVal value)
            _IsOnlyFormReport = value
        End Set
    End Property

    ''' <summary>
    ''' 初始化报表设置
    ''' </summary>
    Private Shared Sub InitReportSettings()
        _IsShowReport = ReadIsReport()
        _IsOnlyFormReport = ReadIsOnlyFormReport()
    End Sub
    Public Shared Function ReadIsReport() As Boolean
        Try
            Dim result As String = AppSettingHelper.GetValue(APPSETTING_CONST.Sys, APPSETTING_CONST.IsReport, "")
            ' Empty text, including the passed default, means off; text that Convert.ToBoolean
            ' rejects, such as "yes", throws and falls through to return True.
            If result = "" Then
                Return False
            Else
                Return Convert.ToBoolean(result)
            End If
        Catch ex As Exception
        End Try
        Return True
    End Function
    Public Shared Sub WriteIsReport(isReport As Boolean)
        ' The cache is updated first, so the new value holds for this session even if saving
        ' fails.
        _IsShowReport = isReport
        Try
            AppSettingHelper.SetValue(APPSETTING_CONST.Sys, APPSETTING_CONST.IsReport, isReport.ToString)
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Function ReadIsOnlyFormReport() As Boolean
        Try
            Dim result As String = AppSettingHelper.GetValue(APPSETTING_CONST.Sys, APPSETTING_CONST.IsOnlyFormReport, "")
            ' Unlike ReadIsReport, an empty entry defaults to True here.
            If result = "" Then
                Return True
            Else
                Return Convert.ToBoolean(result)
            End If
        Catch ex As Exception
        End Try
        Return True
    End Function
    Public Shared Sub WriteIsOnlyFormReport(isOnlyFormReport As Boolean)
        _IsOnlyFormReport = isOnlyFormReport
        Try
            AppSettingHelper.SetValue(APPSETTING_CONST.Sys, APPSETTING_CONST.IsOnlyFormReport, isOnlyFormReport.ToString)
        Catch ex As Exception
        End Try
    End Sub
End Class
