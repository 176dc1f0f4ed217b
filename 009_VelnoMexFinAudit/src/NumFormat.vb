' Applies one of three stored number formats (number, currency, date) to the selected cells of the
' active sheet, using a built-in default when the stored value is empty. The formats are read from
' application settings into m_list on first use and then cached. NumFmt_Init_Force reloads them,
' and WriteNumFmt stores a new set. The order of m_list, with index 0 for number, 1 for currency
' and 2 for date, must match in ReadNumFmt, WriteNumFmt and the three buttons.
Imports Microsoft.Office.Interop.Excel

Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils


Module NumFormat
    Private m_list As List(Of String) = Nothing
    Dim m_RegSectionName As String = "Audit"
    Private Sub NumFmt_Init()
        On Error Resume Next
        If m_list Is Nothing Then
            m_list = ReadNumFmt()
        End If
    End Sub
    Public Sub NumFmt_Init_Force()
        On Error Resume Next
        m_list = ReadNumFmt()
    End Sub
    Public Sub btn_FormatNum()
        On Error Resume Next
        NumFmt_Init()
        ' ReadNumFmt always returns three entries, so this check stops the button only when m_list
        ' was never filled or holds a different count.
        If m_list.Count <> 3 Then Return
        Dim fmtNum As String = m_list(0)
        If fmtNum = "" Then fmtNum = "0.00"
        Dim target As Range = xlApp.Selection
        Dim ws As Worksheet = target.Worksheet
        ' Limiting the selection to UsedRange keeps formatting off empty rows and columns. A
        ' selection wholly outside it gives Nothing and a message.
        target = xlApp.Intersect(ws.UsedRange, target)
        If target Is Nothing Then
            CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.OkOnly, "审计助手")
            Exit Sub
        End If
        ' Under On Error Resume Next, a failing step does not skip the line that turns screen
        ' updating back on.
        xlApp.ScreenUpdating = False
        ' The target is passed to Backup_RngFmt before its format changes, and Backup_DoOK is
        ' called afterwards with the action's label.
        Component.Backup_RngFmt(target)
        target.NumberFormat = fmtNum
        Component.Backup_DoOK("格式化数字格式")
        xlApp.ScreenUpdating = True
    End Sub
    Public Sub btn_FormatNum_currence()
        On Error Resume Next
        NumFmt_Init()
        If m_list.Count <> 3 Then Return
        Dim fmtNum As String = m_list(1)
        If fmtNum = "" Then fmtNum = "$#,##0.00"
        Dim target As Range = xlApp.Selection
        Dim ws As Worksheet = target.Worksheet
        target = xlApp.Intersect(ws.UsedRange, target)
        If target Is Nothing Then
            CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.OkOnly, "审计助手")
            Exit Sub
        End If
        xlApp.ScreenUpdating = False
        Component.Backup_RngFmt(target)
        target.NumberFormat = fmtNum
        Component.Backup_DoOK("格式化货币格式")
        xlApp.ScreenUpdating = True
    End Sub
    Public Sub btn_FormatNum_date()
        On Error Resume Next
        NumFmt_Init()
        If m_list.Count <> 3 Then Return
        Dim fmtNum As String = m_list(2)
        If fmtNum = "" Then fmtNum = "m/d/yyyy"
        Dim target As Range = xlApp.Selection
        Dim ws As Worksheet = target.Worksheet
        target = xlApp.Intersect(ws.UsedRange, target)
        If target Is Nothing Then
            CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.OkOnly, "审计助手")
            Exit Sub
        End If
        xlApp.ScreenUpdating = False
        Component.Backup_RngFmt(target)
        target.NumberFormat = fmtNum
        Component.Backup_DoOK("格式化日期格式")
        xlApp.ScreenUpdating = True
    End Sub
    Public Function ReadNumFmt() As List(Of String)
        On Error Resume Next
        Dim NumFmt As String = AppSettingHelper.GetValue(m_RegSectionName, "NumberFormat", "NumberFmt", "")
        Dim CurrencyFmt As String = AppSettingHelper.GetValue(m_RegSectionName, "NumberFormat", "CurrencyFmt", "")
        Dim TimeFmt As String = AppSettingHelper.GetValue(m_RegSectionName, "NumberFormat", "TimeFmt", "")
        Dim lst As New List(Of String)
        lst.Add(NumFmt)
        lst.Add(CurrencyFmt)
        lst.Add(TimeFmt)
        Return lst
    End Function
    ''' <summary>
    ''' Returns False for a list without exactly three entries. Otherwise it writes them under the
    ''' same keys ReadNumFmt reads and returns True, without updating the cached m_list.
    ''' </summary>
    Public Function WriteNumFmt(ByVal lst As List(Of String))
        On Error Resume Next
        If lst.Count <> 3 Then Return False
        AppSettingHelper.SetValue(m_RegSectionName, "NumberFormat", "NumberFmt", lst(0))
        AppSettingHelper.SetValue(m_RegSectionName, "NumberFormat", "CurrencyFmt", lst(1))
        AppSettingHelper.SetValue(m_RegSectionName, "NumberFormat", "TimeFmt", lst(2))
        Return True
    End Function
End Module
