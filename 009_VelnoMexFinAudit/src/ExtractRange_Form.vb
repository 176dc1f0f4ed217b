' Runs a three-page wizard that copies the same cell block from each chosen worksheet of every
' open workbook into one destination sheet, stacked downward or side by side. Page one lists
' sheets, page two takes the block's start and end addresses and the layout, and page three takes
' the destination cell. Each RefreshPage routine enables Next only when its own page's inputs are
' filled, so it is rerun whenever a page is entered or an input changes. DoOK gathers the choices,
' sizes and clears the output area after confirmation, then writes a hyperlinked title plus either
' live references or copied values for each sheet.
Imports VelnoMex.Utils
Imports VelnoMex.Constant.GLB

Public Class ExtractRange_Form
    Private Sub ExtractRange_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MyWizard1.AddPanel(Me.Panel1, Me.Panel2, Me.Panel3, Nothing, Nothing, Nothing, Nothing, Nothing)
        Me.MyWizard1.AddTitle("第一步：选中要提取的工作表", "第二步：数据选项", "第三步：选择结果保存位置", Nothing, Nothing, Nothing, Nothing, Nothing)
        Me.MyWizard1.StepInto(1)
        '初始化数据
        Me.InitWsNames()
        Me.RefreshPage1()
        '传递活动窗口的单元格
        Me.Textbox_rng1.Init(xlApp.ActiveCell)
    End Sub

    Private Sub MyWizard1_Page1_Next(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyWizard1.Page1_Next
        ' After moving on, Next is re-evaluated against page two's inputs rather than left as page
        ' one set it.
        Me.MyWizard1.StepNext(1)
        Me.RefreshPage2()
    End Sub

    Private Sub MyWizard1_Page2_Next(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyWizard1.Page2_Next
        Me.MyWizard1.StepNext(1)
        Me.RefreshPage3()
    End Sub

    Private Sub MyWizard1_Page3_Next(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyWizard1.Page3_Next
        Call Me.DoOK()
    End Sub

    Private Sub MyWizard1_PageCancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyWizard1.PageCancel
        Me.Close()
    End Sub

    Public Sub InitWsNames()
        On Error Resume Next
        Me.ListBox2.Items.Clear()
        Dim xlbook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlsheet As Microsoft.Office.Interop.Excel.Worksheet
        For Each xlbook In xlApp.Workbooks
            For Each xlsheet In xlbook.Worksheets
                ' The "[book]sheet" text is also the key DoOK matches each sheet against, so both
                ' places must build it the same way.
                Me.ListBox2.Items.Add("[" & xlbook.Name & "]" & xlsheet.Name)
            Next
        Next

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.InitWsNames()
        Me.RefreshPage1()
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        Me.RefreshPage1()
    End Sub

    Private Sub ListBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.Click
        Me.RefreshPage1()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        'select all
        On Error Resume Next
        Dim i As Integer
        ' Selects every entry, then re-checks whether Next may be enabled.
        For i = 0 To Me.ListBox2.Items.Count - 1
            Me.ListBox2.SetSelected(i, True)
        Next
        Me.RefreshPage1()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        On Error Resume Next
        Dim i As Integer
        For i = 0 To Me.ListBox2.Items.Count - 1
            ' Inverts each entry's selection, so selected sheets become unselected and the rest
            ' become selected.
            Dim z As Boolean = Me.ListBox2.GetSelected(i)
            Me.ListBox2.SetSelected(i, Not z)
        Next
        Me.RefreshPage1()
    End Sub


    Private Sub tbStart_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbStart.TextChanged
        Me.RefreshPage2()
    End Sub

    Private Sub tbEnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbEnd.TextChanged
        Me.RefreshPage2()
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Me.RefreshPage2()
    End Sub
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        Me.RefreshPage2()
    End Sub

    Public Sub DoOK()
        On Error Resume Next
        '从listbox中提取我所要的工作表
        Dim ls As New List(Of String)
        Dim i As Integer
        For i = 0 To Me.ListBox2.Items.Count - 1
            Dim bIsSelect As Boolean = Me.ListBox2.GetSelected(i)
            If bIsSelect = True Then
                ls.Add(Me.ListBox2.Items(i).ToString)
            End If
        Next
        '确定提取的单元格内容位置
        Dim vertical As Boolean = Me.RadioButton1.Checked
        Dim HasHyperlink As Boolean = Me.CheckBox1.Checked
        Dim AutoFit As Boolean = Me.CheckBox2.Checked
        ' These addresses are plain text such as "A1" and "C2"; the same text is resolved again on
        ' every selected sheet.
        Dim ExtractRangeStart As String = Me.tbStart.Text.Trim
        Dim ExtractRangeEnd As String = Me.tbEnd.Text.Trim
        Dim ResRng As Microsoft.Office.Interop.Excel.Range = Me.Textbox_rng1.GetRange
        ' Only the top-left cell of the chosen destination matters; the output size is computed
        ' below from the block size and sheet count.
        ResRng = ResRng.Cells(1)
        Dim xlbook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlsheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim xlrange As Microsoft.Office.Interop.Excel.Range
        With ResRng.Worksheet
            ' The addresses are first resolved on the destination sheet, so unreadable text is
            ' caught before anything is cleared.
            xlrange = .Range(.Range(ExtractRangeStart), .Range(ExtractRangeEnd))
            If xlrange Is Nothing Then
                CommHelper.MSGTT("无法识别填写的单元格地址，请重新填写", MsgBoxStyle.OkOnly, "calvevo")
                Exit Sub
            End If
        End With
        'delete the range before copy
        Dim rowCount As Integer = xlrange.Rows.Count
        Dim colCount As Integer = xlrange.Columns.Count
        Dim refreshRowCount As Integer
        Dim refreshColCount As Integer
        Dim xlRes As Microsoft.Office.Interop.Excel.Range
        Dim xlTitle As Microsoft.Office.Interop.Excel.Range
        Dim xlData As Microsoft.Office.Interop.Excel.Range
        Dim xlCell As Microsoft.Office.Interop.Excel.Range
        If vertical Then
            ' Example: block A1:C2 (2 rows, 3 columns) from 4 sheets gives 8 rows by 4 columns
            ' vertically, with one extra title column, or 3 rows by 12 columns horizontally, with
            ' one extra title row.
            refreshRowCount = rowCount * ls.Count
            refreshColCount = colCount + 1
        Else
            refreshRowCount = rowCount + 1
            refreshColCount = colCount * ls.Count
        End If
        xlRes = ResRng.Cells(1, 1).Resize(refreshRowCount, refreshColCount)

        xlRes.Worksheet.Activate()
        ' The area about to be overwritten is selected, and the form is minimized, so the user can
        ' see it behind the confirmation prompt.
        xlRes.Select()

        Me.WindowState = FormWindowState.Minimized

        If CommHelper.MSGTT("选中区域将被覆盖，是否继续?", MsgBoxStyle.YesNo, "calvevo") = MsgBoxResult.No Then
            Me.WindowState = FormWindowState.Normal
            Exit Sub
        End If

        Me.WindowState = FormWindowState.Normal

        ' Screen updates and alerts stay off for the whole loop and are switched back on after it.
        xlApp.ScreenUpdating = False
        xlApp.DisplayAlerts = False
        ' Unmerging before clearing lets the later writes land on the individual cells of the
        ' block.
        xlRes.UnMerge()
        xlRes.Clear()

        '从listbox中提取我所要的工作表
        Dim xlHyperLink As String
        Dim xlTitleLink As String
        Dim xlRefLink As String
        Dim cnt As Integer = 0
        Label7.Text = "开始..共" & ls.Count & "个工作表需要提取"
        For Each xlbook In xlApp.Workbooks
            For Each xlsheet In xlbook.Worksheets
                ' Sheets the user did not select are skipped; cnt counts only the written ones,
                ' which fixes where the next block goes.
                If Not ls.Contains("[" & xlbook.Name & "]" & xlsheet.Name) Then Continue For
                xlrange = xlsheet.Range(xlsheet.Range(ExtractRangeStart), xlsheet.Range(ExtractRangeEnd))
                If xlrange Is Nothing Then Continue For
                xlRefLink = "='" & "[" & xlbook.Name & "]" & xlsheet.Name & "'"
                xlHyperLink = xlbook.FullName & "#'" & xlsheet.Name & "'"
                xlTitleLink = "[" & xlbook.Name & "]" & xlsheet.Name
                ' Example: sheet Sheet1 in book.xlsx with block $A$1:$C$2 gives =HYPERLINK("<book
                ' FullName>#'Sheet1'!$A$1:$C$2","[book.xlsx]Sheet1").
                xlHyperLink = "=HYPERLINK(""" & xlHyperLink & "!" & xlrange.Address & """,""" & xlTitleLink & """)"

                If vertical Then
                    'vertical
                    xlCell = ResRng.Worksheet.Cells(ResRng.Row + rowCount * cnt, ResRng.Column)
                    xlTitle = xlCell.Offset(0, 0)
                    xlData = xlCell.Offset(0, 1)
                    xlData = xlData.Resize(rowCount, colCount)
                    ' The title is one column wide, next to the data, spanning the block's height.
                    xlTitle = xlTitle.Resize(rowCount, 1)
                Else
                    'horizon
                    xlCell = ResRng.Worksheet.Cells(ResRng.Row, ResRng.Column + colCount * cnt)
                    xlTitle = xlCell.Offset(0, 0)
                    xlData = xlCell.Offset(1, 0)
                    xlData = xlData.Resize(rowCount, colCount)
                    xlTitle = xlTitle.Resize(1, colCount)
                End If
                xlTitle.Interior.ColorIndex = MainFun.m_TitleColorIndex
                ' Assigning one formula to a multi-cell title puts the same HYPERLINK in every
                ' cell of it.
                xlTitle.Formula = xlHyperLink
                Call RangeHelper.SetBorder(xlTitle, True)
                Call RangeHelper.SetBorder(xlData, True)

                cnt += 1
                Label7.Text = "正在提取第" & cnt & "个工作表，共" & ls.Count & "个工作表"
                If HasHyperlink = True Then
                    ' The top-left cell gets a relative reference such as ='[book.xlsx]Sheet1'!A1;
                    ' pasting its formula across the block shifts it, so the cell two rows down
                    ' and three across refers to C3.
                    xlData.Cells(1, 1).Formula = xlRefLink & "!" & xlrange.Cells(1, 1).address().ToString.Replace("$", "")
                    '起始单元格A1建立链接
                    xlData.Cells(1, 1).Copy()
                    xlData.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteFormulas, Microsoft.Office.Interop.Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)
                Else
                    ' Without links the block holds a one-time copy of the values, which will not
                    ' follow later edits in the source sheet.
                    xlData.Value = xlrange.Resize(rowCount, colCount).Value
                End If
                If Me.ckNumUseKJ.Checked = True Then
                    ' Accounting-style format: thousands separators, two decimals, and a dash for
                    ' zero.
                    xlData.NumberFormatLocal = "_ * #,##0.00_ ;_ * -#,##0.00_ ;_ * ""-""??_ ;_ @_ "
                End If
            Next
        Next
        If AutoFit Then
            ' Autofit runs over whole rows and columns touching the output, so neighbouring
            ' content in them is resized too.
            With xlRes
                .Select()
                .EntireRow.AutoFit()
                .EntireColumn.AutoFit()
            End With
        End If
        xlApp.ScreenUpdating = True
        xlApp.DisplayAlerts = True
        Label7.Text = "全部完成."
        CommHelper.MSGTT("完成提取", MsgBoxStyle.OkOnly, "calvevo")
        Me.Close()
    End Sub


    Private Sub Textbox_rng1_RangeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Textbox_rng1.RangeChanged
        Me.RefreshPage3()
    End Sub
    Private Sub RefreshPage1()
        On Error Resume Next
        If Me.ListBox2.SelectedItems.Count > 0 Then
            Me.MyWizard1.EnableNext(True)
        Else
            Me.MyWizard1.EnableNext(False)
        End If
    End Sub

    Private Sub RefreshPage2()
        On Error Resume Next
        ' This checks only that both addresses are non-empty and a layout is chosen; whether the
        ' addresses resolve is checked in DoOK.
        If Me.tbStart.Text.Length > 0 And Me.tbEnd.Text.Length > 0 And (Me.RadioButton1.Checked = True Or Me.RadioButton2.Checked = True) Then
            Me.MyWizard1.EnableNext(True)
        Else
            Me.MyWizard1.EnableNext(False)
        End If
    End Sub

    Private Sub RefreshPage3()
        On Error Resume Next
        ' Next is allowed once the range box yields any range; DoOK then uses only its first cell.
        If Me.Textbox_rng1.GetRange IsNot Nothing Then
            Me.MyWizard1.EnableNext(True)
        Else
            Me.MyWizard1.EnableNext(False)
        End If
    End Sub

End Class
