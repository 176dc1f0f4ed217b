' Strips leading and/or trailing zero characters from the text of each cell in a chosen worksheet
' range, optionally only when the length of the zero run falls in a min–max window. The button
' handler checks the selection and options, stores the window in the shared min and max fields,
' backs up the range for undo, then calls Get_Rlt. Get_Rlt reads the range into an array, measures
' each zero run with getZeroCount, cuts it with DelZero_left or DelZero_right, and writes the
' array back in one pass.
Imports Microsoft.Office.Interop
Imports VelnoMex.Utils
Imports VelnoMex.Component
Imports VelnoMex.Constant

Public Class Fin_ClrZero_Form
    ''' <summary>
    ''' Run-length window shared with Get_Rlt. It is only assigned when CB_ClrCount is checked, so
    ''' otherwise it keeps whatever an earlier click left.
    ''' </summary>
    Dim min As Integer
    Dim max As Integer

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles B_ENT.Click
        On Error Resume Next
        Dim isBefore As Boolean, isAfter As Boolean
        Dim isClrCount As Boolean
        Dim rng As Excel.Range

        rng = rng01.GetRange()    '判空
        ' Clipping to UsedRange keeps the work to cells that hold data. If the picker gave no
        ' range or the two ranges do not overlap, rng ends up Nothing and the check below stops.
        rng = rng.Application.Intersect(rng, rng.Worksheet.UsedRange)
        If rng Is Nothing Then  '无选中区域
            CommHelper.MSGTT("请选择有效区域", MsgBoxStyle.Information, "表格工具")
            Exit Sub
        End If
        isBefore = Me.CB_ClrLeft.Checked
        isAfter = Me.CB_ClrRight.Checked
        If Not isBefore And Not isAfter Then '都没选择
            CommHelper.MSGTT("至少需选中一个条件区域", MsgBoxStyle.OkOnly, "表格工具") : Exit Sub
        End If

        isClrCount = Me.CB_ClrCount.Checked '是否删除连续
        If isClrCount Then
            min = CInt(NUD_min.Text)
            max = CInt(NUD_max.Text)
            If min > max Then
                CommHelper.MSGTT("最小值 不能大于  最大值", MsgBoxStyle.OkOnly, "表格工具") : Exit Sub
            End If
        End If

        ' Back up the range before writing so the undo entry registered below can
        ' restore every cell Get_Rlt overwrites.
        Backup.Backup_Rng(rng)
        ' Errors raised inside Get_Rlt land here under Resume Next, so Err is cleared first to
        ' keep an error from the steps above from being reported as a failure.
        Err.Clear()
        Get_Rlt(rng, isBefore, isAfter, isClrCount)
        If Err.Number <> 0 Then
            CommHelper.MSGTT("处理失败：" & Err.Description, MsgBoxStyle.Exclamation, "表格工具") : Exit Sub
        End If
        ' The undo entry is only registered when writing succeeded.
        Backup.Backup_DoOK("撤销前、后导0")
    End Sub
    Private Sub Get_Rlt(ByVal inRange As Excel.Range, ByVal isBefore As Boolean, ByVal isAfter As Boolean, ByVal isClrCount As Boolean)
        '函数：返回区域除去前、后导0的值
        Dim z As Integer = 0
        Dim outAR As New Component.UnUseExcelDatar
        outAR.ReadRange(inRange)
        Dim ElementValue As String = Nothing

        ' Leading zeros are removed before trailing ones are counted, so "00120" becomes "120" and
        ' then "12". An all-zero value such as "000" loses all three zeros at the left and then
        ' has no trailing zeros left.
        For irow As Long = 1 To outAR.rows
            For icol As Long = 1 To outAR.cols
                ElementValue = CStr(outAR.data(irow, icol))
                If ElementValue Is Nothing Then Continue For
                '====检查前、后导0情况
                If isBefore Then '判断前导0
                    z = getZeroCount(ElementValue, 1)
                    If isClrCount = False Then '不删除连续
                        ElementValue = DelZero_left(ElementValue, z)
                    Else
                        ' With min 1 and max 2, "000123" has z = 3 and is left untouched, while
                        ' "0123" loses its zero.
                        If min <= z And z <= max Then '在指定范围内
                            ElementValue = DelZero_left(ElementValue, z)
                        End If
                    End If
                End If

                If isAfter Then '判断后导0
                    z = getZeroCount(ElementValue, 2)
                    If isClrCount = False Then '不删除连续
                        ElementValue = DelZero_right(ElementValue, z)
                    Else
                        If min <= z And z <= max Then '在指定范围内
                            ElementValue = DelZero_right(ElementValue, z)
                        End If
                    End If
                End If

                outAR.data(irow, icol) = ElementValue
            Next
        Next
        ' The whole array is written back, so each non-empty cell is stored as the resulting
        ' string.
        outAR.WriteRange(inRange)
    End Sub

    Private Function DelZero_left(ByVal inStr As String, ByVal inCcount As Integer) As String
        '删除前N位的0
        On Error Resume Next
        DelZero_left = inStr.Remove(0, inCcount)
    End Function

    Private Function DelZero_right(ByVal inStr As String, ByVal inCcount As Integer) As String
        '删除后N位的0
        On Error Resume Next
        '第一位的位置,取后N位
        DelZero_right = inStr.Remove(Len(inStr) - inCcount, inCcount)
    End Function

    ''' <summary>
    ''' Counts consecutive "0" characters from the start (flag 1) or from the end (flag 2), stopping
    ''' at the first other character. Any other flag yields 0. For "00120" the two counts are 2 and
    ''' 1.
    ''' </summary>
    Private Function getZeroCount(ByVal inStr As String, ByVal inChk_flg As Integer) As Integer
        '获取前、后导0的数量
        On Error Resume Next
        getZeroCount = 0
        Dim i As Integer
        Dim tmpLen As Integer
        tmpLen = Len(inStr)
        Select Case inChk_flg
            Case 1 '判断前导0
                For i = 1 To tmpLen
                    If Mid(inStr, i, 1) = "0" Then
                        getZeroCount = getZeroCount + 1
                    Else
                        Exit For
                    End If
                Next
            Case 2 '判断后导0
                For i = tmpLen To 1 Step -1
                    If Mid(inStr, i, 1) = "0" Then
                        getZeroCount = getZeroCount + 1
                    Else
                        Exit For
                    End If
                Next
        End Select
    End Function

    ''' <summary>
    ''' Removes one zero per recursive call from the chosen end until the string no longer starts or
    ''' ends with "0".
    ''' </summary>
    Private Function getstr(ByVal inStr As String, ByVal inCheckId As Integer) As String
        On Error Resume Next
        '单个字符串 1.去前导0 2.去后导0
        Select Case inCheckId
            Case 1  '前导0
                If inStr.StartsWith("0") Then
                    inStr = inStr.Remove(0, 1)
                Else
                    Return inStr
                End If
            Case 2  '后导0
                If inStr.EndsWith("0") Then
                    inStr = inStr.Remove(inStr.Length - 1, 1)
                Else
                    Return inStr
                End If
        End Select
        getstr = getstr(inStr, inCheckId)
    End Function

    ''' <summary>
    ''' Both counts are taken on the original string, and each end is trimmed only if its count lies
    ''' within min..max. With the defaults of 0 and 0, only an end with no zeros qualifies, so the
    ''' string is unchanged.
    ''' </summary>
    Private Function getstr(ByVal inStr As String, ByVal isBefore As Boolean, ByVal isAfter As Boolean, Optional ByVal min As Integer = 0, Optional ByVal max As Integer = 0) As String
        On Error Resume Next
        Dim N1 As Integer
        Dim N2 As Integer
        N1 = getZeroCount(inStr, 1)
        N2 = getZeroCount(inStr, 2)

        getstr = inStr
        '判断前导0
        If isBefore = True And (min <= N1 And N1 <= max) Then getstr = getstr.Remove(0, N1)
        '判断后导0
        If isAfter = True And (min <= N2 And N2 <= max) Then getstr = getstr.Remove(Len(getstr) - N2, N2)
    End Function

    Private Sub FrmClr_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' Seeds the range picker with the Excel selection current at form load.
        Me.rng01.Init(CType(GLB.xlApp.Selection, Excel.Range))
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles B_END.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The numeric bounds are only editable while the run-length limit is switched on, matching
    ''' when the click handler reads them.
    ''' </summary>
    Private Sub CB_ClrCount_CheckedChanged(sender As Object, e As EventArgs) Handles CB_ClrCount.CheckedChanged
        If Me.CB_ClrCount.Checked Then
            NUD_min.Enabled = True
            NUD_max.Enabled = True
        Else
            NUD_min.Enabled = False
            NUD_max.Enabled = False
        End If
    End Sub
End Class
