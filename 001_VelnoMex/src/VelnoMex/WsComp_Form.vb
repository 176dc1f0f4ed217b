' Compares two worksheets picked from any open workbooks and writes a difference report to a sheet
' named 比较结果 in the active workbook. The load handler fills both workbook lists, and choosing a
' workbook fills its sheet list. The compare button reads each sheet's used range into a
' RangeInfos dictionary keyed by cell address. It then walks the first dictionary for changed or
' missing cells and the second for cells only it holds, writing one report row per cell from A6
' down. It can also colour and comment the source cells.
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex
Public Class WsComp_Form
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub WsComp_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '初始化表格（下拉框）
        cb_refresh()
    End Sub

    ''' <summary>
    ''' Both workbook lists receive the same names, so checking the count of the first list is
    ''' enough to guard both. Setting Text on a DropDownList box selects the matching item, which
    ''' raises SelectedIndexChanged and fills the sheet list.
    ''' </summary>
    Private Sub cb_refresh()
        On Error Resume Next
        cmbWb1.Items.Clear()
        cmbWb2.Items.Clear()
        cmbWs1.Items.Clear()
        cmbWs2.Items.Clear()
        cmbWb1.DropDownStyle = ComboBoxStyle.DropDownList
        cmbWb2.DropDownStyle = ComboBoxStyle.DropDownList
        cmbWs1.DropDownStyle = ComboBoxStyle.DropDownList
        cmbWs2.DropDownStyle = ComboBoxStyle.DropDownList

        '添加工作簿到下拉菜单中
        Dim wb As Workbook
        ' Every workbook open in the shared Excel application is listed, not only the active one.
        For Each wb In AddInGlobals.AddInState._excelApp.Workbooks
            cmbWb1.Items.Add(wb.Name)
            cmbWb2.Items.Add(wb.Name)
        Next
        If cmbWb1.Items.Count >= 1 Then
            cmbWb1.Text = cmbWb1.Items.Item(0)
            cmbWb2.Text = cmbWb2.Items.Item(0)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        lbl_stat.Text = "初始..."

        prcBar.Value = 0
        '----------------------
        If cmbWs1.Text = "" Or cmbWs2.Text = "" Then
            Dialogs.MessageDialogs.MsgBox("没选工作表", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        '获取工作表地址和名字
        Dim cmpName1 As String '工作表引用名
        Dim cmpName2 As String

        '********************* 输入类
        cmpName1 = "[" & cmbWb1.Text & "]" & cmbWs1.Text
        cmpName2 = "[" & cmbWb2.Text & "]" & cmbWs2.Text
        ' Under On Error Resume Next a missing workbook or sheet name leaves the variable Nothing
        ' instead of raising, which the two checks below rely on.
        Dim src1 As Worksheet = AddInGlobals.AddInState._excelApp.Workbooks(cmbWb1.Text).Worksheets(cmbWs1.Text)
        Dim src2 As Worksheet = AddInGlobals.AddInState._excelApp.Workbooks(cmbWb2.Text).Worksheets(cmbWs2.Text)
        If src1 Is Nothing = True Then
            Dialogs.MessageDialogs.MsgBox("没找到工作表" & cmbWs1.Text, MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        If src2 Is Nothing = True Then
            Dialogs.MessageDialogs.MsgBox("没找到工作表" & cmbWs2.Text, MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        Dim src1LnkString As String
        Dim src2LnkString As String
        ' Each prefix is the workbook full name, a hash and the sheet name with a bang, and the
        ' cell key is appended later to form a hyperlink target.
        src1LnkString = GetWorkSheet_LnkString(cmpName1)
        src2LnkString = GetWorkSheet_LnkString(cmpName2)

        Dim isFrmtRange As Boolean = CheckBox1.Checked  '是否 将不同的单元格 填充颜色
        Dim isCmntRange As Boolean = CheckBox2.Checked  '是否 为不同的单元格 创建批注
        lbl_stat.Text = "初始基表..."
        prcBar.Value = 10

        '-------------- 结果工作表
        '找到原先结果

        Dim dst As Worksheet = Nothing
        '建或清空工作表
        For Each ws In AddInGlobals.AddInState._excelApp.ActiveWorkbook.Worksheets
            ' Only the active workbook is searched, so the report sheet may sit in neither of the
            ' compared workbooks.
            If ws.Name = "比较结果" Then
                dst = ws
                Exit For
            End If
        Next
        If dst Is Nothing = True Then

            Dim wb As Workbook
            wb = AddInGlobals.AddInState._excelApp.ActiveWorkbook
            ' A new report sheet is appended after the last sheet.
            dst = wb.Worksheets.Add(After:=wb.Worksheets(wb.Worksheets.Count))
            dst.Name = "比较结果"
            wb = Nothing
        End If
        CType(dst, _Worksheet).Activate()

        ' An empty sheet's UsedRange is the single cell A1, so a count of two or more means an
        ' earlier report is present and the user must confirm before it is wiped.
        If dst.UsedRange.Cells.Count >= 2 Then
            '由于违背了只写软件标记外数据的原则，比较危险，需要谨慎！
            If Interaction.MsgBox("原先创建的结果需要清理，确定吗？", MsgBoxStyle.YesNo, "") = MsgBoxResult.No Then
                Exit Sub
            Else
                dst.UsedRange.Clear()
                '清空也会删除引用名（单元格）
            End If
        End If

        '----------
        '数据填充（原有的），这部分与数据类耦合

        WriteTitle(dst, cmpName1, cmpName2)

        '------------
        '数据与格式分离  (分两段，转两个表为区域集合)
        lbl_stat.Text = "转基表为区域集..."
        prcBar.Value = 20
        Dim rgs1 As New RangeInfos
        Dim rgs2 As New RangeInfos
        rgs1.ReadRange_ExcepNull(src1.UsedRange)
        rgs2.ReadRange_ExcepNull(src2.UsedRange)

        '-------------
        '定位待填充内容，将更改行数
        Dim idx_row As Int64 = 0
        ' idx_row counts the rows written so far and is the row offset from A6.
        Dim rng2 As Range = dst.Range("a6")
        ' Keys found in both sheets are reported only when the value or the formula differs, and
        ' keys missing from the second sheet are reported with their first-sheet data only.
        For Each kvp In rgs1.m_dic
            Dim skey As String = kvp.Key '当前单元格坐标
            Dim rinfo1 As _RangeInfo = kvp.Value

            If rgs2.m_dic.ContainsKey(skey) Then
                Dim rinfo2 As _RangeInfo = rgs2.m_dic(skey)

                '数据不同，待定标记
                If rinfo1.value <> rinfo2.value _
                    Or rinfo1.formula <> rinfo2.formula Then

                    '输出
                    rng2.Offset(idx_row, 0).Value = skey
                    rng2.Offset(idx_row, 1).Value = rinfo1.value
                    ' The leading apostrophe makes Excel store the formula as text, so it is shown
                    ' rather than evaluated.
                    rng2.Offset(idx_row, 2).Value = "'" & rinfo1.formula
                    rng2.Offset(idx_row, 3).Value = rinfo2.value
                    rng2.Offset(idx_row, 4).Value = "'" & rinfo2.formula
                    ' The doubled quotes become single quotes in the formula, so for key B3 the
                    ' cell receives =hyperlink("fullname#Sheet!B3", "B3"), a link that jumps to
                    ' that cell in the source sheet. An empty prefix leaves just the key as the
                    ' target.
                    rng2.Offset(idx_row, 5).Formula = "=hyperlink(""" + src1LnkString + skey + """, """ + skey + """)"
                    rng2.Offset(idx_row, 6).Formula = "=hyperlink(""" + src2LnkString + skey + """, """ + skey + """)"

                    ' The counter advances only after a row is written, so rows stay contiguous
                    ' under A6 with no gaps for skipped keys.
                    idx_row += 1

                    '标注单元格
                    If isFrmtRange = True Then
                        src1.Range(skey).Interior.Color = ColorPalette.ComponentInitializer.m_DiffColor
                        src2.Range(skey).Interior.Color = ColorPalette.ComponentInitializer.m_DiffColor
                    End If

                    If isCmntRange = True Then
                        src1.Range(skey).AddComment()
                        Dim cmnt As Comment
                        cmnt = src1.Range(skey).Comment
                        ' The comment on the first sheet's cell shows the second sheet's value
                        ' followed by an opening bracket and its formula.
                        cmnt.Text(rinfo2.value & "(" & rinfo2.formula)
                        cmnt = Nothing
                    End If

                End If

            Else
                '找不到描述

                '区域为空，即空白单元格不考虑，因为可能形成锯齿（内存利用率低）
                If rinfo1.value Is Nothing And rinfo1.formula Is Nothing Then
                    Continue For
                End If

                rng2.Offset(idx_row, 0).Value = skey
                rng2.Offset(idx_row, 1).Value = rinfo1.value
                rng2.Offset(idx_row, 2).Value = "'" & rinfo1.formula
                rng2.Offset(idx_row, 5).Formula = "=hyperlink(""" + src1LnkString + skey + """, """ + skey + """)"
                rng2.Offset(idx_row, 6).Formula = "=hyperlink(""" + src2LnkString + skey + """, """ + skey + """)"
                idx_row += 1

                If isFrmtRange = True Then
                    '标注单元格
                    src1.Range(skey).Interior.Color = ColorPalette.ComponentInitializer.m_DiffColor
                End If

                If isCmntRange = True Then
                    src1.Range(skey).AddComment()
                    Dim cmnt As Comment
                    cmnt = src1.Range(skey).Comment
                    cmnt.Text("NA-(B)")
                    cmnt = Nothing
                End If

            End If

        Next

        prcBar.Value = 70
        ' This pass only picks keys absent from the first sheet; shared keys were handled by the
        ' first loop.
        For Each kvp In rgs2.m_dic
            Dim skey As String = kvp.Key '当前单元格坐标
            Dim rinfo2 As _RangeInfo = kvp.Value


            If rgs1.m_dic.ContainsKey(skey) = False Then

                '区域为空，即空白单元格不考虑，因为可能形成锯齿（内存利用率低）
                If rinfo2.value Is Nothing And rinfo2.formula Is Nothing Then
                    Continue For
                End If

                rng2.Offset(idx_row, 0).Value = skey
                ' Only the second-sheet columns D and E are filled here, leaving B and C blank for
                ' this row.
                rng2.Offset(idx_row, 3).Value = rinfo2.value
                rng2.Offset(idx_row, 4).Value = "'" & rinfo2.formula
                rng2.Offset(idx_row, 5).Formula = "=hyperlink(""" + src1LnkString + skey + """, """ + skey + """)"
                rng2.Offset(idx_row, 6).Formula = "=hyperlink(""" + src2LnkString + skey + """, """ + skey + """)"
                idx_row += 1

                If isFrmtRange = True Then
                    '标注单元格
                    src2.Range(skey).Interior.Color = ColorPalette.ComponentInitializer.m_DiffColor
                End If

                If isCmntRange = True Then
                    src1.Range(skey).AddComment()
                    Dim cmnt As Comment
                    cmnt = src1.Range(skey).Comment
                    cmnt.Text(kvp.Value.value & "(" & kvp.Value.formula)
                    cmnt = Nothing
                End If
            End If

        Next

        ' ----------------
        '最后结尾美化

        lbl_stat.Text = "完善表格..."
        prcBar.Value = 90
        ' The border covers columns A to E from A1 down to the last written row, e.g. 5 rows
        ' written from A6 gives A1:E10; with no rows it gives A1:E5.
        Dim rng_den As Range = dst.Range(dst.Range("a1"), dst.Range("a6").Offset(idx_row - 1, 4))

        With rng_den.Borders
            .LineStyle = XlLineStyle.xlContinuous
            .ColorIndex = XlColorIndex.xlColorIndexAutomatic
            .TintAndShade = 0
            .Weight = XlBorderWeight.xlThin
        End With

        '自动宽度 在此处赋值会显著降低速度...
        rng_den.WrapText = True
        ' Wrapping is turned on first so the fitted sizes follow the wrapped text.
        rng_den.AutoFit()
        rng_den = Nothing

        ' -------------------
        lbl_stat.Text = "操作完毕"
        prcBar.Value = 100

        Me.Close()

        '--------------------
    End Sub

    '写标题到某工作表
    Sub WriteTitle(ByVal ws As Worksheet, ByVal name1 As String, ByVal name2 As String)
        ' Each formatting step is independent, so an error in one is skipped and the rest still
        ' run.
        On Error Resume Next
        Dim rng As Range
        rng = ws.Range("a1")
        '美化基表的标题
        rng.Value = "比较结果表"
        rng.Font.Size = 16
        rng.Font.Bold = True
        rng = Nothing

        '设置宽度
        ws.Range("a:a").EntireColumn.ColumnWidth = 28

        '标识标题
        ws.Range("d3").Value = "被比工作表：" & name1
        ws.Range("g3").Value = "比较工作表：" & name2

        ' The merged blocks on row 4 form group headings, and only their top-left cells get text
        ' and centring.
        ws.Range("a4:c4").Merge()
        ws.Range("d4:e4").Merge()
        ws.Range("g4:h4").Merge()

        ws.Range("a4").Value = "标识"
        ws.Range("d4").Value = "数据总览"

        ws.Range("a4").HorizontalAlignment = XlHAlign.xlHAlignCenter
        ws.Range("d4").HorizontalAlignment = XlHAlign.xlHAlignCenter

        ws.Range("d5").Value = "单元格"
        ws.Range("e5").Value = "V(D)"
        ws.Range("f5").Value = "F(D)"
        ws.Range("g5").Value = "V(D)"
        ws.Range("h5").Value = "F(D)"

        '----------------
        '设置单元格色彩
        ws.Range("a5:h5").Interior.ColorIndex = AddInGlobals.AddInState.HeaderColorIndex
    End Sub

    ''' <summary>
    ''' Searches every open workbook for a sheet whose bracketed name matches the one built from the
    ''' selections, and returns Nothing when none matches.
    ''' </summary>
    Function GetWorkSheet(ByVal cmbName As String) As Worksheet
        Dim tmpStr As String
        On Error Resume Next
        For Each wb As Workbook In AddInGlobals.AddInState._excelApp.Workbooks
            For Each ws As Worksheet In wb.Worksheets
                tmpStr = "[" & wb.Name & "]" & ws.Name
                If tmpStr = cmbName Then
                    Return ws
                End If
            Next
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Uses the same bracketed-name match as GetWorkSheet, but returns the hyperlink prefix
    ''' instead, or an empty string when no sheet matches.
    ''' </summary>
    Function GetWorkSheet_LnkString(ByVal cmbName As String) As String
        Dim tmpStr As String
        On Error Resume Next
        For Each wb As Workbook In AddInGlobals.AddInState._excelApp.Workbooks
            For Each ws As Worksheet In wb.Worksheets
                tmpStr = "[" & wb.Name & "]" & ws.Name
                If tmpStr = cmbName Then
                    Return wb.FullName + "#" + ws.Name + "!"
                End If
            Next
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Rebuilds the first sheet list whenever the first workbook choice changes and preselects its
    ''' first sheet, so a sheet is always chosen when the workbook has one.
    ''' </summary>
    Private Sub cmbWb1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWb1.SelectedIndexChanged
        On Error Resume Next

        Dim sTxt As String = cmbWb1.Text()

        cmbWs1.Items.Clear()

        Dim wb As Workbook
        ' Under On Error Resume Next an unknown workbook name leaves wb Nothing, so the loop adds
        ' no sheets and the list stays empty.
        wb = AddInGlobals.AddInState._excelApp.Workbooks(sTxt)
        Dim ws As Worksheet
        For Each ws In wb.Worksheets
            cmbWs1.Items.Add(ws.Name)
        Next

        If cmbWs1.Items.Count >= 1 Then
            cmbWs1.Text = cmbWs1.Items.Item(0)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the first handler for the second workbook and sheet lists.
    ''' </summary>
    Private Sub cmbWb2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWb2.SelectedIndexChanged
        On Error Resume Next

        Dim itmSel As String = cmbWb2.Text()

        cmbWs2.Items.Clear()

        Dim wb As Workbook
        wb = AddInGlobals.AddInState._excelApp.Workbooks(itmSel)
        Dim ws As Worksheet
        For Each ws In wb.Worksheets
            cmbWs2.Items.Add(ws.Name)
        Next

        If cmbWs2.Items.Count >= 1 Then
            cmbWs2.Text = cmbWs2.Items.Item(0)
        End If
    End Sub

End Class
End Namespace
