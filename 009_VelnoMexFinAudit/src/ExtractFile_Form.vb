' Runs a four-step wizard that pulls the same cell block out of many Excel workbooks into one area
' of the workbook open in Excel. Step one collects file paths by dialog or drag and drop. Step two
' lists sheet names read from the first file or from all files. Step three takes a start cell, an
' end cell and a vertical or horizontal layout, and step four takes the output cell. All pages
' share one Next button, so each page's refresh routine runs on entering the page and whenever its
' inputs change. Finishing either writes external-reference formulas with DoByLink or opens each
' workbook and copies the block with DoByExe.
Imports Microsoft.Office.Interop
Imports VelnoMex.Utils
Imports VelnoMex.Utils.CommHelper
Imports VelnoMex.Component.RangeHelper
Imports VelnoMex.Constant
Imports VelnoMex.Constant.GLB

Public Class ExtractFile_Form

    Private Sub ExtractFile_Form_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        MyWizard1.AddPanel(Panel1, Panel2, Panel3, Panel4)
        MyWizard1.AddTitle("第一步：选择Excel文件", "第二步：选择要提取的表名", "第三步：数据选项", "第四步：选择结果保存区域")
        MyWizard1.StepInto(1)
        ' The output box starts at the active cell, so RefreshPage4 can enable Next on step four
        ' without the user picking a range.
        Textbox_rng1.Init(xlApp.ActiveCell)
        EnableDragFile(ListBox1)
        ListBox2.ContextMenuStrip = ContextMenuStrip1
    End Sub

    Private Sub ExtractFile_Form_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        RefreshPage1()
    End Sub


    Private Sub MyWizard1_Page1_Next(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyWizard1.Page1_Next
        ' StepNext moves to the next panel first; RefreshPage2 then sets the shared Next button
        ' for that page. The sheet list is rebuilt from the current file list each time step one
        ' is left.
        MyWizard1.StepNext(1)
        Dim fpLst As System.Collections.Generic.List(Of String)
        fpLst = GetFileList()
        InitWsNames(fpLst)
        RefreshPage2()
    End Sub

    Private Sub MyWizard1_Page2_Next(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyWizard1.Page2_Next
        MyWizard1.StepNext(1)
        RefreshPage3()
    End Sub

    Private Sub MyWizard1_Page3_Next(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyWizard1.Page3_Next
        MyWizard1.StepNext(1)
        RefreshPage4()
    End Sub

    Private Sub MyWizard1_Page4_Next(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyWizard1.Page4_Next
        DoOK2()
    End Sub

    Private Sub MyWizard1_PageCancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyWizard1.PageCancel
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim ofd As New OpenFileDialog
        Dim fps() As String
        ofd.Title = "请选择文件,按住Ctrl、Shift可多选"
        ofd.Filter = "Excel文件(*.xls;*.xlsx;*.xlsm)|*.xls;*.xlsx;*.xlsm"
        ofd.Multiselect = True
        If (ofd.ShowDialog() <> Windows.Forms.DialogResult.OK) Then
            Exit Sub
        End If
        fps = ofd.FileNames
        ' With On Error Resume Next, any error in this test just moves on to the next line.
        If fps Is Nothing Or fps.Count <= 0 Then
            Exit Sub
        End If
        Dim fIndex As Integer = 0
        For Each fp In fps
            fIndex += 1
            If ListBox1.Items.Contains(fp) Then
                Continue For
            Else
                ListBox1.Items.Add(fp)
            End If
        Next
        If Me.isFilePathContainIllegeChar Then
            CommHelper.MSGTT("文件路径包含非法字符 [  ] 如果继续，将无法读取对应文件的数据！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "示例助手")
        End If
        RefreshPage1()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ListBox1.Items.Clear()
        RefreshPage1()
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        On Error Resume Next
        ' The selection is copied to an array first because removing items while enumerating
        ' SelectedItems would change the collection being walked.
        Dim selectedItems(ListBox1.SelectedItems.Count - 1) As Object
        ListBox1.SelectedItems.CopyTo(selectedItems, 0)
        For Each item In selectedItems
            ListBox1.Items.Remove(item.ToString)
        Next
        RefreshPage1()
    End Sub


    ''' <summary>
    ''' Only entries that pass the same Excel-type and existence checks as GetFileList are tested,
    ''' so the warning concerns only files that will actually be read. External-reference formulas
    ''' wrap the workbook name in square brackets, so a bracket inside the path clashes with that
    ''' syntax.
    ''' </summary>
    Public Function isFilePathContainIllegeChar() As Boolean
        On Error Resume Next
        Dim fpath As String
        isFilePathContainIllegeChar = False
        For Each item In ListBox1.Items
            fpath = item
            If (FileHelper.IsExcelFile(fpath) = False) Then
                Continue For
            End If
            If IO.File.Exists(fpath) = False Then
                Continue For
            End If
            If fpath.IndexOf("[") >= 0 Or fpath.IndexOf("]") >= 0 Then
                isFilePathContainIllegeChar = True
            End If
        Next
    End Function

    ''' <summary>
    ''' Recomputed on every call from ListBox1, in list order, keeping only existing Excel files.
    ''' Both extraction routines and both sheet-name loaders depend on this filtering, since dropped
    ''' paths are never checked when added.
    ''' </summary>
    Private Function GetFileList() As System.Collections.Generic.List(Of String)
        On Error Resume Next
        GetFileList = New List(Of String)
        For Each item In ListBox1.Items
            If FileHelper.IsExcelFile(item) = False Then
                Continue For
            End If
            If IO.File.Exists(item) = False Then
                Continue For
            End If
            GetFileList.Add(item)
        Next
    End Function

    Private Sub InitWsNames(ByVal fpLst As List(Of String))
        On Error Resume Next
        lblStat.Text = "正在从第一个Excel文件中读取表名..."
        ListBox2.Items.Clear()
        Me.Refresh()
        ' Only one file is read here, for speed; names that appear only in other files need
        ' Button4 and InitWsNamesAll.
        Dim fPath As String = Audit.NPOIHelper.GetFirstExcelFile(fpLst)
        If fPath = "" Then
            lblStat.Text = "未读取到表名."
            Exit Sub
        End If
        Dim str As String = ""
        Dim wsNames As List(Of String) = Audit.NPOIHelper.GetSheetList(fPath, str)
        For Each item In wsNames
            ListBox2.Items.Add(item)
        Next
        ' str is appended after the count, so whatever note GetSheetList leaves in it is shown to
        ' the user.
        lblStat.Text = "从文件:" & IO.Path.GetFileName(fPath) & "中找到" & ListBox2.Items.Count & "个表名。" & str

    End Sub

    ''' <summary>
    ''' Reads every file after a Yes/No confirmation and lists the union of sheet names. The
    ''' dictionary keeps each name once no matter how many files contain it; its counts are not used
    ''' for display. is_xls_alert is shared across all files, so the status line shows only what the
    ''' last GetSheetList call left there.
    ''' </summary>
    Private Sub InitWsNamesAll(ByVal fpLst As List(Of String))
        On Error Resume Next
        Dim temp As MsgBoxResult = MSGTT("获取全部工作表名，将耗费较长时间。 是否继续？", MsgBoxStyle.YesNo, "示例助手")
        If temp = MsgBoxResult.No Then
            Exit Sub
        End If
        lblStat.Text = "正在获取表名..."
        ListBox2.Items.Clear()
        Me.Refresh()
        Dim output As New Dictionary(Of String, Integer)
        Dim readedFileCount As Integer = 0
        Dim allFileCount As Integer = 0
        Dim is_xls_alert As String = ""
        For Each fp In fpLst
            allFileCount += 1
            ' Progress counts every file, including ones skipped below, so with 5 files it runs
            ' from 1 / 5 to 5 / 5.
            lblStat.Text = "正在获取工作表名: " & allFileCount & " / " & fpLst.Count
            If Not Audit.NPOIHelper.isAvailableExcelFile(fp) Then
                Continue For
            End If
            If Not IO.File.Exists(fp) Then
                Continue For
            End If
            Dim wsNames As List(Of String) = Audit.NPOIHelper.GetSheetList(fp, is_xls_alert)
            readedFileCount += 1
            For Each wsName In wsNames
                If output.ContainsKey(wsName) Then
                    output(wsName) += 1
                Else
                    output.Add(wsName, 1)
                End If
            Next
        Next

        Dim item As KeyValuePair(Of String, Integer)
        For Each item In output
            ListBox2.Items.Add(item.Key)
        Next
        If is_xls_alert <> "" Then
            lblStat.Text = "共找到" & output.Count & "个表名。" & is_xls_alert
        Else
            lblStat.Text = "共找到" & output.Count & "个表名"
        End If
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Dim fpLst As List(Of String) = GetFileList()
        InitWsNamesAll(fpLst)
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        RefreshPage2()
    End Sub

    ''' <summary>
    ''' Returns selected names in list order, not click order. That order fixes the block order in
    ''' DoByLink.
    ''' </summary>
    Private Function GetSelectedWsList() As List(Of String)
        On Error Resume Next
        GetSelectedWsList = New List(Of String)
        For i As Integer = 0 To ListBox2.Items.Count - 1
            Dim IsSelected As Boolean = ListBox2.GetSelected(i)
            If IsSelected Then
                GetSelectedWsList.Add(ListBox2.Items(i).ToString)
            End If
        Next
    End Function

    Private Sub tbStart_TextChanged(sender As System.Object, e As System.EventArgs) Handles tbStart.TextChanged
        RefreshPage3()
    End Sub

    Private Sub tbEnd_TextChanged(sender As System.Object, e As System.EventArgs) Handles tbEnd.TextChanged
        RefreshPage3()
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton1.CheckedChanged
        RefreshPage3()
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton2.CheckedChanged
        RefreshPage3()
    End Sub

    Private Sub Textbox_rng1_RangeChanged(sender As Object, e As System.EventArgs) Handles Textbox_rng1.RangeChanged
        RefreshPage4()
    End Sub

    ''' <summary>
    ''' CheckBox1 picks link mode, which writes formulas pointing at the closed files. Otherwise
    ''' each workbook is opened and its cells are copied.
    ''' </summary>
    Sub DoOK2()
        On Error Resume Next
        If CheckBox1.Checked Then
            DoByLink()
        Else
            DoByExe()
        End If
    End Sub

    ''' <summary>
    ''' Lays out one block per file and sheet pair, files outer and sheets inner, whether or not the
    ''' sheet exists in that file. No source workbook is opened; each block holds live external
    ''' references.
    ''' </summary>
    Sub DoByLink()
        On Error Resume Next
        Dim fpLst As List(Of String) = GetFileList()
        Dim wsNames As List(Of String) = GetSelectedWsList()
        Dim isDirectionVertical As Boolean = RadioButton1.Checked
        Dim IsAutoFit As Boolean = CheckBox2.Checked
        Dim firstcell As String = tbStart.Text.Trim()
        Dim endcell As String = tbEnd.Text.Trim()

        Dim LTarget As Excel.Range
        Dim tempRNG As Excel.Range
        Dim firstcellRNG As Excel.Range
        Dim endcellRNG As Excel.Range
        Dim ws As Excel.Worksheet

        Dim firstcellAddress As String
        Dim Target As Excel.Range = Textbox_rng1.GetRange()
        ' Only the top-left cell of the chosen output range is used as the anchor.
        Target = Target.Cells(1, 1)
        ws = Target.Worksheet
        ' If either address cannot be parsed, the error is skipped and tempRNG keeps its initial
        ' Nothing, which the next check catches.
        tempRNG = ws.Range(ws.Range(firstcell), ws.Range(endcell))
        If tempRNG Is Nothing Then
            MSGTT("无法识别填写的单元格地址，请重新填写", MsgBoxStyle.OkOnly, "示例助手")
            Exit Sub
        End If
        ' The start cell must be the top-left corner: both its row and its column must be no
        ' greater than the end cell's.
        If ws.Range(firstcell).Row > ws.Range(endcell).Row Or ws.Range(firstcell).Column > ws.Range(endcell).Column Then
            MSGTT("起始单元格在结束单元格之后，请重新填写", MsgBoxStyle.OkOnly, "示例助手")
            Exit Sub
        End If
        ' Type.Missing leaves row and column absolute, so for B2 to D6 this gives $B$2:$D$6. That
        ' range becomes the hyperlink target in each header.
        firstcellAddress = tempRNG.Address(Type.Missing, Type.Missing, Excel.XlReferenceStyle.xlA1, Type.Missing, Type.Missing)

        Dim RRowCount As Integer = tempRNG.Rows.Count  '选中的行数
        Dim RColCount As Integer = tempRNG.Columns.Count '选中的列数
        ws = Nothing
        Dim newRRowCount As Integer
        Dim newRColCount As Integer
        If isDirectionVertical Then
            ' Vertical example: a 5x3 block, 2 files and 2 sheets gives 5*2*2 = 20 rows and 3+1 =
            ' 4 columns, with one header column to the left of the data. Horizontal: 5+1 = 6 rows
            ' and 3*2*2 = 12 columns, with one header row above.
            newRRowCount = RRowCount * fpLst.Count * wsNames.Count '新行数
            newRColCount = RColCount + 1
        Else
            newRRowCount = RRowCount + 1
            newRColCount = RColCount * fpLst.Count * wsNames.Count
        End If
        LTarget = Target.Cells(1, 1).Resize(newRRowCount, newRColCount)

        LTarget.Worksheet.Activate()
        LTarget.Select()
        ' The form is minimised so the selected area is visible in Excel while the overwrite
        ' prompt is shown.
        Me.WindowState = Windows.Forms.FormWindowState.Minimized
        Dim temp As MsgBoxResult = MSGTT("选中区域将被覆盖，是否继续?", MsgBoxStyle.YesNo, "示例助手")
        If temp = MsgBoxResult.No Then
            Me.WindowState = Windows.Forms.FormWindowState.Normal
            Exit Sub
        End If

        Me.WindowState = Windows.Forms.FormWindowState.Normal
        ' Unmerging before clearing keeps later writes into sub-blocks from hitting merged areas.
        LTarget.UnMerge()
        LTarget.Clear()

        Dim currentWsIndex As Integer = 0
        xlApp.ScreenUpdating = False
        xlApp.DisplayAlerts = False
        ' Automatic calculation lets the written link formulas evaluate as they are placed.
        xlApp.Calculation = Excel.XlCalculation.xlCalculationAutomatic

        Label7.Text = "开始..共" & fpLst.Count & "个文件"

        Dim is_xls_alert As String = ""
        For Each fp In fpLst
            If IO.File.Exists(fp) = False Then
                Continue For
            End If
            ' Single quotes are doubled because the path and sheet name sit inside a single-quoted
            ' external reference.
            Dim filename As String = IO.Path.GetFileName(fp).Replace("'", "''")
            Dim filepath As String = IO.Path.GetDirectoryName(fp).Replace("'", "''") '文件根目录

            For Each wsName In wsNames
                ' Unescaped names are kept apart for the hyperlink's visible text, which is not
                ' inside single quotes.
                Dim wb_filename As String = IO.Path.GetFileName(fp) '文件名+后缀
                Dim fullwsName As String = wsName
                wsName = wsName.Replace("'", "''")
                Dim firstcellFormula As String = "='" & filepath & "\[" & filename & "]" & wsName & "'" '第一个cell公式
                Dim firstLink As String = fp & "#'" & wsName & "'"
                Dim nextName As String = "[" & wb_filename & "]" & fullwsName
                Dim endCellFormula As String = "=HYPERLINK(""" & firstLink & "!" & firstcellAddress & """,""" & nextName & """)"
                If isDirectionVertical Then
                    ' Block k, counted from 0 by currentWsIndex, starts RRowCount*k rows below the
                    ' anchor. With 5 rows, block 2 starts 10 rows down. The header is a 5x1 column
                    ' and the data sits one column to the right.
                    firstcellRNG = Target.Worksheet.Cells(Target.Row + (RRowCount) * currentWsIndex, Target.Column)
                    tempRNG = firstcellRNG.Offset(0, 0)
                    endcellRNG = firstcellRNG.Offset(0, 1)
                    endcellRNG = endcellRNG.Resize(RRowCount, RColCount)
                    tempRNG = tempRNG.Resize(RRowCount, 1)

                Else
                    firstcellRNG = Target.Worksheet.Cells(Target.Row, Target.Column + RColCount * currentWsIndex)
                    tempRNG = firstcellRNG.Offset(0, 0)
                    endcellRNG = firstcellRNG.Offset(1, 0)
                    endcellRNG = endcellRNG.Resize(RRowCount, RColCount)
                    tempRNG = tempRNG.Resize(1, RColCount)
                End If

                tempRNG.Interior.ColorIndex = MainFun.m_TitleColorIndex
                ' Assigning one formula to the whole header strip puts the same HYPERLINK into
                ' every cell of it.
                tempRNG.Formula = endCellFormula
                SetBorder(tempRNG, True)
                SetBorder(endcellRNG, True)
                currentWsIndex += 1

                Label7.Text = "正在提取第" & currentWsIndex & "个工作表，共" & fpLst.Count * wsNames.Count & "个工作表"

                ' The $ signs are removed so the reference is relative. Example: folder D, file
                ' F.xlsx, sheet S and start $B$2 give ='D\[F.xlsx]S'!B2. Pasting formulas over the
                ' 5x3 block then shifts it to cover B2:D6 of the source sheet.
                endcellRNG.Cells(1, 1).Formula = firstcellFormula & "!" & firstcell.Replace("$", "")
                endcellRNG.Cells(1, 1).Copy()
                endcellRNG.PasteSpecial(Excel.XlPasteType.xlPasteFormulas)
                If ckNumUseKJ.Checked = True Then
                    ' Accounting format with thousands separators, two decimals and a dash for
                    ' zero, applied only when ckNumUseKJ is ticked.
                    endcellRNG.NumberFormatLocal = "_ * #,##0.00_ ;_ * -#,##0.00_ ;_ * ""-""??_ ;_ @_ "
                End If
            Next
        Next

        ' AutoFit covers the whole rows and columns of the planned area, not just the written
        ' cells.
        If IsAutoFit Then
            With LTarget
                .Select()
                .EntireRow.AutoFit()
                .EntireColumn.AutoFit()
            End With
        End If

        ' Screen updating and alerts are restored, and CutCopyMode is cleared to drop the copy
        ' marquee left by the last Copy.
        xlApp.ScreenUpdating = True
        xlApp.DisplayAlerts = True
        xlApp.CutCopyMode = False
        Label7.Text = "全部完成."
        MSGTT("完成提取", MsgBoxStyle.OkOnly, "示例助手")
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens each file in the running Excel instance and walks its sheets in workbook order,
    ''' keeping only selected names. Block order therefore follows each workbook's tab order.
    ''' currentWsIndex advances only for sheets found, so blocks stay packed when a file lacks a
    ''' sheet, while LTarget is still sized for every pair.
    ''' </summary>
    Sub DoByExe()
        On Error Resume Next
        Dim fpLst As List(Of String) = GetFileList()
        Dim wsNames As List(Of String) = GetSelectedWsList()
        Dim isDirectionVertical As Boolean = RadioButton1.Checked
        Dim IsAutoFit As Boolean = CheckBox2.Checked
        Dim firstcell As String = tbStart.Text.Trim()
        Dim endcell As String = tbEnd.Text.Trim()

        Dim wb As Excel.Workbook = Nothing
        Dim ws As Excel.Worksheet = Nothing

        Dim firstcellRNG As Excel.Range
        Dim endcellRNG As Excel.Range

        Dim LTarget As Excel.Range
        Dim tempRNG As Excel.Range
        Dim Target As Excel.Range = Textbox_rng1.GetRange().Cells(1, 1)

        ws = Target.Worksheet
        tempRNG = ws.Range(ws.Range(firstcell), ws.Range(endcell))
        If tempRNG Is Nothing Then
            MSGTT("无法识别填写的单元格地址，请重新填写", MsgBoxStyle.OkOnly, "示例助手")
            Exit Sub
        End If
        If ws.Range(firstcell).Row > ws.Range(endcell).Row Or ws.Range(firstcell).Column > ws.Range(endcell).Column Then
            MSGTT("起始单元格在结束单元格之后，请重新填写", MsgBoxStyle.OkOnly, "示例助手")
            Exit Sub
        End If

        Dim RRowCount As Integer = tempRNG.Rows.Count  '选中的行数
        Dim RColCount As Integer = tempRNG.Columns.Count '选中的列数
        ws = Nothing
        Dim newRRowCount As Integer
        Dim newRColCount As Integer
        If isDirectionVertical Then
            newRRowCount = RRowCount * fpLst.Count * wsNames.Count '新行数
            newRColCount = RColCount + 1
        Else
            newRRowCount = RRowCount + 1
            newRColCount = RColCount * fpLst.Count * wsNames.Count
        End If
        LTarget = Target.Cells(1, 1).Resize(newRRowCount, newRColCount)

        LTarget.Worksheet.Activate()
        LTarget.Select()
        Me.WindowState = Windows.Forms.FormWindowState.Minimized
        Dim temp As MsgBoxResult = MSGTT("选中区域将被覆盖，是否继续?", MsgBoxStyle.YesNo, "示例助手")
        If temp = MsgBoxResult.No Then
            Me.WindowState = Windows.Forms.FormWindowState.Normal
            Exit Sub
        End If

        Me.WindowState = Windows.Forms.FormWindowState.Normal
        LTarget.UnMerge()
        LTarget.Clear()

        Dim currentWsIndex As Integer = 0
        xlApp.ScreenUpdating = False
        xlApp.DisplayAlerts = False
        xlApp.Calculation = Excel.XlCalculation.xlCalculationAutomatic
        Label7.Text = "开始..共" & fpLst.Count & "个文件"

        For Each fp In fpLst
            If IO.File.Exists(fp) = False Then
                Continue For
            End If
            wb = xlApp.Workbooks.Open(fp)
            If wb Is Nothing Then
                Continue For
            End If
            For Each ws In wb.Worksheets
                If wsNames.Contains(ws.Name) = False Then
                    Continue For
                End If
                If wb Is Nothing Then Continue For
                If ws Is Nothing Then Continue For

                Dim filename As String = IO.Path.GetFileName(fp)
                Dim wsName As String = ws.Name
                Dim forlink_wb_filename As String = IO.Path.GetFileName(fp).Replace("'", "''")
                Dim forlink_filepath As String = IO.Path.GetDirectoryName(fp).Replace("'", "''") '文件根目录
                Dim forlink_wsName As String = ws.Name.Replace("'", "''")
                Dim firstcellFormula As String = "='" & forlink_filepath & "\[" & forlink_wb_filename & "]" & forlink_wsName & "'" '第一个cell公式
                Dim firstLink As String = fp & "#'" & forlink_wsName & "'"
                Dim nextName As String = "[" & filename & "]" & wsName
                ' Unlike link mode, the hyperlink always points to A1 of the source sheet.
                Dim endCellFormula As String = "=HYPERLINK(""" & firstLink & "!A1"",""" & nextName & """)"


                If isDirectionVertical Then
                    firstcellRNG = Target.Worksheet.Cells(Target.Row + (RRowCount) * currentWsIndex, Target.Column)
                    tempRNG = firstcellRNG.Offset(0, 0).Resize(RRowCount, 1)
                    endcellRNG = firstcellRNG.Offset(0, 1).Resize(RRowCount, RColCount)
                Else
                    firstcellRNG = Target.Worksheet.Cells(Target.Row, Target.Column + RColCount * currentWsIndex)
                    tempRNG = firstcellRNG.Offset(0, 0).Resize(1, RColCount)
                    endcellRNG = firstcellRNG.Offset(1, 0).Resize(RRowCount, RColCount)
                End If

                tempRNG.Interior.ColorIndex = MainFun.m_TitleColorIndex
                tempRNG.Formula = endCellFormula
                SetBorder(tempRNG, True)
                currentWsIndex += 1
                Label7.Text = "正在提取第" & currentWsIndex & "个工作表，共" & fpLst.Count * wsNames.Count & "个工作表"

                ' The block address is now resolved on the source sheet, not the output sheet,
                ' before copying.
                tempRNG = ws.Range(ws.Range(firstcell), ws.Range(endcell))
                If tempRNG Is Nothing Then
                    Continue For
                End If
                tempRNG.Copy()
                ' xlPasteAll brings values, formulas and formats together, so the header border
                ' set above is reapplied to the data afterwards.
                endcellRNG.PasteSpecial(Excel.XlPasteType.xlPasteAll)
                SetBorder(endcellRNG, True)
                If ckNumUseKJ.Checked = True Then
                    endcellRNG.NumberFormatLocal = "_ * #,##0.00_ ;_ * -#,##0.00_ ;_ * ""-""??_ ;_ @_ "
                End If
            Next
            ' Closing without saving leaves the source files unchanged; alerts are off, so no save
            ' prompt appears.
            wb.Close(False)
            wb = Nothing
        Next

        If IsAutoFit Then
            With LTarget
                .Select()
                .EntireRow.AutoFit()
                .EntireColumn.AutoFit()
            End With
        End If

        xlApp.ScreenUpdating = True
        xlApp.DisplayAlerts = True
        xlApp.CutCopyMode = False
        Label7.Text = "全部完成."
        MSGTT("完成提取", MsgBoxStyle.OkOnly, "示例助手")
        Me.Close()
    End Sub


#Region "Refresh Page"

    ''' <summary>
    ''' Next is enabled on step one as soon as any path is listed. Type and existence filtering
    ''' happens only later, in GetFileList.
    ''' </summary>
    Private Sub RefreshPage1()
        On Error Resume Next
        If ListBox1.Items.Count <= 0 Then
            MyWizard1.EnableNext(False)
        Else
            MyWizard1.EnableNext(True)
        End If
    End Sub

    Private Sub RefreshPage2()
        On Error Resume Next
        If ListBox2.SelectedItems.Count < 1 Then
            MyWizard1.EnableNext(False)
        Else
            MyWizard1.EnableNext(True)
        End If
    End Sub

    Private Sub RefreshPage3()
        On Error Resume Next
        ' Either layout radio button satisfies the check. The cell texts are only checked for
        ' length here; DoByLink and DoByExe parse them.
        If tbStart.Text.Length > 0 And tbEnd.Text.Length > 0 And (RadioButton1.Checked Or RadioButton2.Checked) Then
            MyWizard1.EnableNext(True)
        Else
            MyWizard1.EnableNext(False)
        End If
    End Sub

    Private Sub RefreshPage4()
        On Error Resume Next
        ' If GetRange fails, the error is skipped and the If branch runs, so Next becomes
        ' disabled.
        If Textbox_rng1.GetRange() Is Nothing Then
            MyWizard1.EnableNext(False)
        Else
            MyWizard1.EnableNext(True)
        End If
    End Sub

#End Region

#Region "拖放文件入ListBox"

    ''' <summary>
    ''' Drag events are wired at run time, so any list box passed here accepts dropped files. Only
    ''' ListBox1 is registered, from the Load handler.
    ''' </summary>
    Public Sub EnableDragFile(ByVal lbox As ListBox)
        lbox.AllowDrop = True
        AddHandler lbox.DragEnter, AddressOf ListBox_DragEnter
        AddHandler lbox.DragOver, AddressOf ListBox_DragOver
        AddHandler lbox.DragDrop, AddressOf ListBox_DragDrop
    End Sub

    ''' <summary>
    ''' Accepting every effect on enter and over lets the drop happen. The drop handler then reads
    ''' only file-drop data.
    ''' </summary>
    Private Sub ListBox_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs)
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub ListBox_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs)
        e.Effect = DragDropEffects.All
    End Sub

    ''' <summary>
    ''' Dropped paths already in the list are skipped; others are added without a type check.
    ''' GetFileList filters them later.
    ''' </summary>
    Private Sub ListBox_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs)
        On Error Resume Next
        Dim fpList() As String
        Dim lb As ListBox = sender
        If e.Data.GetDataPresent(DataFormats.FileDrop, False) Then
            fpList = CType(e.Data.GetData(DataFormats.FileDrop), String())
            For Each fp In fpList
                If lb.Items.Contains(fp) Then Continue For
                lb.Items.Add(fp)
            Next
            RefreshPage1()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' These three context-menu handlers change the selection of the sheet list, which is the list
    ''' step two and GetSelectedWsList read.
    ''' </summary>
    Private Sub 全选ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 全选ToolStripMenuItem.Click
        ControlHelper.ListBoxHelper.SelectAll(ListBox2)
    End Sub

    Private Sub 全不选ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 全不选ToolStripMenuItem.Click
        ControlHelper.ListBoxHelper.UnSelectAll(ListBox2)
    End Sub

    Private Sub 反选ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 反选ToolStripMenuItem.Click
        ControlHelper.ListBoxHelper.SelectOppsite(ListBox2)
    End Sub

End Class
