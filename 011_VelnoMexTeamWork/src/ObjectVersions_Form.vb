' Shows the version history of one stored object in a list and lets the user open any listed
' version, or make it current again, through OSSControl. The form keeps the version sequence in a
' field; UpdateLV fills the list from it, and each list item carries its VersionId in Name, which
' both button handlers read back. Restoring fetches the chosen version to a uniquely named temp
' file, uploads it under the same key, then reloads the sequence. ParseORecord converts between
' stored range names (sheet!address, or All) and display text.
Imports Aliyun.OSS
Imports Microsoft.Office.Interop

Public Class ObjectVersions_Form
    '用于存储对象的所有版本整理后的数组
    Dim objversions As IEnumerable(Of Aliyun.OSS.ObjectVersionSummary)


    Public Sub New(ByVal _objversions As IEnumerable(Of Aliyun.OSS.ObjectVersionSummary))
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。

        objversions = _objversions
        ' Fill the list before the caption; both read objversions(0), whose Key is also reused by
        ' every later action.
        UpdateLV(Me.ListView1, objversions)
        '给标头赋值
        Me.Label1.Text = objversions(0).Key.Substring(objversions(0).Key.LastIndexOf("/") + 1) & "的历史版本"
    End Sub


    Private Sub UpdateLV(ByRef _listview As ListView, ByRef objversions As IEnumerable(Of Aliyun.OSS.ObjectVersionSummary))
        _listview.Items.Clear()
        ' Only the last ten entries are shown; with 15 entries i runs 5 to 14, numbered 10 down to
        ' 1, so the last entry is 1. With 0 entries the loop runs no times.
        Dim cou As Integer = objversions.Count
        '最多显示10个版本
        For i As Integer = Math.Max(0, cou - 10) To cou - 1
            With _listview.Items.Add(objversions(i).LastModified.ToLocalTime)
                .SubItems.Add((cou - i).ToString)
                ' Name stores the VersionId that the open and restore handlers pass to OSSControl.
                .Name = objversions(i).VersionId
            End With
        Next
    End Sub


    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    '打开查看
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Both handlers act on the first selected item only and do nothing without a selection.
        If Me.ListView1.SelectedItems.Count = 0 Then Return
        Dim sPath As String = System.IO.Path.GetTempPath
        '新建文件名称
        Dim strFileNameWithoutext As String = System.IO.Path.GetFileNameWithoutExtension(objversions(0).Key)
        Dim strExt As String = System.IO.Path.GetExtension(objversions(0).Key)
        '检测是否重名，特别是之前改名的情况，重名后名称要加（1）标识
        Dim copyPath As String = GetUniquePath(sPath, strFileNameWithoutext, strExt, Me.ListView1.SelectedItems(0).SubItems(1).Text)
        '下载副本到路径
        OSSControl.GetVersionObject(objversions(0).Key, Me.ListView1.SelectedItems(0).Name, copyPath)
        Process.Start(copyPath)
    End Sub

    ''' <summary>
    ''' Builds a temp-folder name from the key's base name, the shown version number and the
    ''' extension; if it exists, appends (1), (2) and so on until an unused name is found.
    ''' </summary>
    Private Function GetUniquePath(ByVal dir As String, ByVal fNameWithoutext As String, ByVal fext As String, ByVal version As String) As String
        Dim num As Integer = 1
        Dim filename As String = "临时文件_" & fNameWithoutext & "版本" & version & fext
        While IO.File.Exists(IO.Path.Combine(dir, filename))
            ' num is separate from the base, so each retry replaces the suffix rather than
            ' stacking it.
            filename = "临时文件_" & fNameWithoutext & "版本" & version & "(" & num & ")" & fext
            num += 1
        End While
        Return IO.Path.Combine(dir, filename)
    End Function

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Me.ListView1.SelectedItems.Count = 0 Then Return

        Dim filename As String = System.IO.Path.GetFileName(objversions(0).Key)
        ' Stops if a workbook with the same file name is open in the shared Excel application.
        For Each wb As Microsoft.Office.Interop.Excel.Workbook In VelnoMex.Constant.GLB.xlApp.Workbooks
            If wb.Name = filename Then
                VelnoMex.Utils.CommHelper.MSGTT("请先关闭打开的工作簿" & filename, MsgBoxStyle.OkOnly, "示例助手")
                Return
            End If
        Next

        '新建文件名称
        Dim sPath As String = System.IO.Path.GetTempPath
        Dim strFileNameWithoutext As String = System.IO.Path.GetFileNameWithoutExtension(objversions(0).Key)
        Dim strExt As String = System.IO.Path.GetExtension(objversions(0).Key)
        '检测是否重名，特别是之前改名的情况，重名后名称要加（1）标识
        Dim copyPath As String = GetUniquePath(sPath, strFileNameWithoutext, strExt, Me.ListView1.SelectedItems(0).SubItems(1).Text)
        '下载副本到路径
        OSSControl.GetVersionObject(objversions(0).Key, Me.ListView1.SelectedItems(0).Name, copyPath)
        '上传到OSS中，产生新的版本
        OSSControl.UpdataObject(objversions(0).Key, copyPath)
        '更新版本列表
        objversions = OSSControl.GetObjectVersionList(objversions(0).Key)
        ' The list is refetched after the upload so the new entry appears, and numbering shifts by
        ' one.
        UpdateLV(Me.ListView1, objversions)
    End Sub

    Private Sub ListView1_ItemActivate(sender As Object, e As EventArgs) Handles ListView1.ItemActivate
        ' The handlers ignore sender and e, so Nothing is passed.
        Button1_Click(Nothing, Nothing)
    End Sub

    Private Sub 打开查看ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 打开查看ToolStripMenuItem.Click
        Button1_Click(Nothing, Nothing)
    End Sub

    Private Sub 设置为最新版本ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 设置为最新版本ToolStripMenuItem.Click
        Button2_Click(Nothing, Nothing)
    End Sub
End Class

Public Class ParseORecord
    Public Enum PolicyType
        AllWorkbook
        Range
    End Enum

    ''' <summary>
    ''' Returns a pair: index 0 is the stored name, index 1 the display text; AllWorkbook gives All,
    ''' and a range covering the whole sheet is displayed as just the sheet name.
    ''' </summary>
    Public Shared Function GetRngName_Text(ByVal p As PolicyType, ByVal rng As Microsoft.Office.Interop.Excel.Range) As String()
        Dim n(1) As String
        If p = PolicyType.AllWorkbook Then
            n(0) = "All"
            n(1) = "整个工作簿"
        ElseIf p = PolicyType.Range Then
            Dim sheet = CType(rng.Parent, Microsoft.Office.Interop.Excel.Worksheet)
            Dim shName = sheet.Name
            If rng.Rows.Count = sheet.Rows.Count And rng.Columns.Count = sheet.Columns.Count Then
                ' A sheet name containing ! is quoted so the last ! still separates sheet from
                ' address, e.g. A!B and A1:C3 give 'A!B'!A1:C3.
                If shName.Contains("!") Then
                    shName = "'" & shName & "'"
                End If
                n(0) = shName & "!" & rng.Address(False, False, Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1)
                n(1) = shName
            Else
                If shName.Contains("!") Then
                    shName = "'" & shName & "'"
                End If
                n(0) = shName & "!" & rng.Address(False, False, Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1)
                n(1) = n(0)
            End If

        End If
        Return n
    End Function

    Public Shared Function Range_NameToText(ByRef wb As Microsoft.Office.Interop.Excel.Workbook, name As String)
        Dim r As String = name
        If name = "All" Then
            r = "整个工作簿"
        Else
            ' Splits at the last !; a quoted name like 'A!B' still contains !, so its outer quotes
            ' are stripped, giving A!B.
            Dim shName As String = name.Substring(0, name.LastIndexOf("!"))
            If shName.Contains("!") Then
                shName = shName.Substring(1, shName.Length - 2)
            End If
            Dim rn As String = name.Substring(name.LastIndexOf("!") + 1)
            ' Worksheet 1 serves only to evaluate the address and compare it with the sheet's row
            ' and column counts.
            Dim sheet = CType(wb.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)
            If sheet.Range(rn).Rows.Count = sheet.Rows.Count And sheet.Range(rn).Columns.Count = sheet.Columns.Count Then
                r = shName
            Else
                r = name
            End If
        End If
        Return r
    End Function

    '将单元格名、字符串转换为带表名、表区域的字符串
    Public Shared Function GetRngName(ByRef wb As Microsoft.Office.Interop.Excel.Workbook, ByVal shName As String, ByVal rngName As String)
        Dim n As String = shName
        If n.Contains("!") Then
            n = "'" & n & "'"
        End If
        ' A Nothing range is taken as the whole sheet, using the address of the full grid of
        ' worksheet 1.
        If rngName Is Nothing Then   '输入表名后，范围为null，自动转换为整表
            Dim sheet = CType(wb.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)
            n = n & "!" & sheet.Range(sheet.Cells(1, 1), sheet.Cells(sheet.Rows.Count, sheet.Columns.Count)).Address(False, False, Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1)
        Else
            n = n & "!" & rngName
        End If
        Return n
    End Function

    '解析单元格名，获取sheetname和rngname
    Public Shared Function ParseRngName(ByVal shRng As String) As String()
        ' Same split as Range_NameToText, e.g. Sheet1!A1:B2 gives {Sheet1, A1:B2}; the input must
        ' contain a !.
        Dim sn As String = shRng.Substring(0, shRng.LastIndexOf("!"))
        If sn.Contains("!") Then
            sn = sn.Substring(1, sn.Length - 2)
        End If
        Dim rn As String = shRng.Substring(shRng.LastIndexOf("!") + 1)
        Return {sn, rn}
    End Function

End Class
