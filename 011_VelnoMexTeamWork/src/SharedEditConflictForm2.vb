Imports Excel = Microsoft.Office.Interop.Excel
''' <summary>
''' 协同编辑冲突: the cloud copy of a co-edited workbook changed after the local one. The cloud copy
''' (osswb) is open beside mine (wb); the user compares them side by side, then either submits
''' his merged workbook (equal) or submits it only if the cloud copy has not changed again (not equal).
''' </summary>
Public Class SharedEditConflictForm2
    Inherits Form

    Public Sub New(ossfileName As String, ossLastModified As DateTime, osswb As Excel.Workbook, wb As Excel.Workbook,
                   dequ As TeamworkCommon.DTwoWbEqual, dnequ As TeamworkCommon.DTwoWbNotEqual, dsettwowbp As TeamworkCommon.DSetTwoWbPosition)
        Text = "协同编辑冲突"
        ClientSize = New Size(420, 150)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        TopMost = True
        Dim lbl As New Label With {.Location = New Point(12, 12), .Size = New Size(396, 70),
            .Text = ossfileName & vbLf & "云端文件在 " & ossLastModified.ToLocalTime().ToString() & " 被他人修改。" & vbLf & "请对比两个版本后提交。"}
        Dim compare As New Button With {.Text = "并排比较", .Location = New Point(12, 110), .AutoSize = True}
        Dim merged As New Button With {.Text = "已合并，提交", .Location = New Point(140, 110), .AutoSize = True}
        Dim mine As New Button With {.Text = "提交我的版本", .Location = New Point(280, 110), .AutoSize = True}
        AddHandler compare.Click, Sub() dsettwowbp(osswb, wb)
        AddHandler merged.Click, Sub()
                                     dequ(osswb, wb, ossfileName)
                                     Close()
                                 End Sub
        AddHandler mine.Click, Sub()
                                   dnequ(osswb, wb, ossfileName, ossLastModified)
                                   Close()
                               End Sub
        Controls.AddRange({lbl, compare, merged, mine})
    End Sub
End Class
