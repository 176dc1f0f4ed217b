' Three-page wizard that gathers Excel workbook paths, lets the user pick sheet names, then copies
' every matching sheet from every workbook into one new workbook with an index sheet. Page 1 fills
' ListBox1 through a file dialog or drag-and-drop. Page 2 lists sheet names read through
' NPOIHelper into ListBox2. Page 3 chooses either the whole used area or a fixed start/end
' address, plus value-only and accounting-format options. Finishing runs DoOK_ByExe, which opens
' each source in the shared Excel application and copies ranges, or DoOK_ByLink, which fills new
' sheets through formulas without opening sources; the UpdatePage*Next helpers gate the Next
' button after every list, selection or text change.
Imports System.IO
Imports System.Reflection
Imports Microsoft.Office.Interop

Namespace VelnoMex
''' <summary>
''' No fields are declared; the list boxes, radio buttons, check boxes and text boxes carry all
''' state between the wizard pages and the two extraction routines.
''' </summary>
Public Class ExtractSheet_Form

    Private Sub ExtractSheet_Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        MyWizard1.AddPanel(Me.Panel1, Me.Panel2, Me.Panel3)
        MyWizard1.AddTitle("第一步：", "添加需要提取数据的Excel文件", "图示1：添加需要提取数据的Excel文件")
        MyWizard1.StepInto(1)
        ' ListBox1 accepts dropped files, and ListBox2 gets the select all / none / invert context
        ' menu.
        Call EnableDragFile(ListBox1)
        Me.ListBox2.ContextMenuStrip = Me.ContextMenuStrip1

    End Sub

    Private Sub ExtractSheet_Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        ' Runs after Load so the Next button starts disabled while ListBox1 is empty.
        Call UpdatePage1Next()
    End Sub

    Private Sub MyWizard1_Page1_Next(ByVal sender As Object, ByVal e As EventArgs) Handles MyWizard1.Page1_Next

        MyWizard1.StepNext(1)
        ' Only the first usable file is scanned here; Button6 rescans every file in the list.
        Call ListFirstFileSheets(GetFileList)


        ' ListFirstFileSheets cleared ListBox2, so nothing is selected and Next stays off until a
        ' name is picked.
        Call UpdatePage2Next()


    End Sub

    Private Sub MyWizard1_Page2_Next(ByVal sender As Object, ByVal e As EventArgs) Handles MyWizard1.Page2_Next
        MyWizard1.StepNext(1)
        Call UpdatePage3Next()
    End Sub

    Private Sub MyWizard1_Page3_Next(ByVal sender As Object, ByVal e As EventArgs) Handles MyWizard1.Page3_Next
        On Error Resume Next
        If ckUseFastMode.Checked = True Then
            ' Fast mode builds the sheets from formulas without opening the source workbooks; the
            ' other path opens each workbook in Excel.
            DoOK_ByLink()
        Else
            DoOK_ByExe()
        End If
    End Sub

    Private Sub MyWizard1_PageCancel(ByVal sender As Object, ByVal e As EventArgs) Handles MyWizard1.PageCancel
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim ofd1 As New OpenFileDialog
        ofd1.Title = "请选择要打开的Excel文件"
        ofd1.Filter = "Excel文件(*.xls,*.xlsx)|*.xls;*.xlsx"
        ofd1.Multiselect = True
        If ofd1.ShowDialog <> DialogResult.OK Then Exit Sub
        Dim pStr() As String = ofd1.FileNames
        If pStr Is Nothing Or pStr.Count <= 0 Then Exit Sub

        Dim idx As Integer = 0
        For Each s As String In pStr
            idx += 1

            ' Duplicates are skipped here and for dropped files. Neither checks the extension;
            ' GetFileList filters the list later.
            If ListBox1.Items.Contains(s) Then
            Else
                Me.ListBox1.Items.Add(s)
            End If
        Next
        ' Runs after every add, so the warning covers both new and earlier entries; it only warns,
        ' and the paths stay in the list.
        If isFilePathContainIllegeChar() Then
            Dialogs.MessageDialogs.MsgBox("文件路径包含" & ChrW(&H201C) & "[" & ChrW(&H201D) & "、" & ChrW(&H201C) & "]" & ChrW(&H201D) & "等字符会导致VBA无法读取Excel文件，请修改文件路径使之不包含" & ChrW(&H201C) & "[" & ChrW(&H201D) & "、" & ChrW(&H201C) & "]" & ChrW(&H201D) & "等字符。", MsgBoxStyle.Exclamation, "提示")
        End If
        UpdatePage1Next()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Me.ListBox1.Items.Clear()
        Call UpdatePage1Next()
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        On Error Resume Next
        Dim bStr As Object
        ' Copying the selection into an ArrayList first lets items be removed without changing the
        ' collection being enumerated.
        For Each bStr In New System.Collections.ArrayList(Me.ListBox1.SelectedItems)
            Me.ListBox1.Items.Remove(bStr.ToString)
        Next
        UpdatePage1Next()
    End Sub

    ''' <summary>
    ''' Only entries that are Excel files and exist on disk are checked, the same filter GetFileList
    ''' applies; a single bracket anywhere in any path makes the result True.
    ''' </summary>
    Public Function isFilePathContainIllegeChar() As Boolean
        On Error Resume Next
        Dim fpStr As String
        Dim isContain As Boolean = False
        For Each fpStr In Me.ListBox1.Items
            If ExcelHelper.IsExcelFile(fpStr) Then
                If System.IO.File.Exists(fpStr) Then
                    If fpStr.IndexOf("[") >= 0 Or fpStr.IndexOf("]") >= 0 Then isContain = True
                End If
            End If
        Next
        Return isContain
    End Function

    ''' <summary>
    ''' Keeps list order and drops entries that aren't Excel files or no longer exist.
    ''' </summary>
    Private Function GetFileList() As List(Of String)
        On Error Resume Next
        Dim k As New List(Of String)
        Dim item As Object
        Dim pStr As String
        For Each item In Me.ListBox1.Items
            pStr = item
            If ExcelHelper.IsExcelFile(pStr) Then
                If System.IO.File.Exists(pStr) Then
                    k.Add(pStr)
                End If
            End If
        Next
        Return k
    End Function

    ''' <summary>
    ''' Clears ListBox2 and fills it with the sheet names of the first usable file from fpLst, then
    ''' reports the count in lblStat.
    ''' </summary>
    Private Sub ListFirstFileSheets(ByVal fpLst As List(Of String))
        On Error Resume Next
        Me.lblStat.Text = "正在枚举文件中的工作表…………"
        Me.ListBox2.Items.Clear()
        ' Repaints so the status text shows before the file is read.
        Me.Refresh()


        Dim fp As String = NPOIHelper.GetFirstExcelFile(fpLst)
        ' An empty path here means no usable file, so ListBox2 stays empty and page 2's Next stays
        ' disabled.
        If fp = "" Then
            Me.lblStat.Text = "未检测到有效Excel文件。"
            Exit Sub
        End If
        Dim sNm As String = ""

        Dim lst As List(Of String) = NPOIHelper.GetSheetList(fp, sNm)


        For Each s As String In lst
            Me.ListBox2.Items.Add(s)
        Next
        ' sNm, as left by GetSheetList, is appended after the count.
        Me.lblStat.Text = "文件" & ChrW(&H201C) & Path.GetFileName(fp) & ChrW(&H201D) & "中包含工作表 " & Me.ListBox2.Items.Count & " 个，表名如上所列" + sNm
    End Sub

    ''' <summary>
    ''' Gathers sheet names across every file in fpLst, after a Yes/No confirmation, because each
    ''' file is read in turn.
    ''' </summary>
    Private Sub ListAllFileSheets(ByVal fpLst As List(Of String))
        On Error Resume Next
        If Dialogs.MessageDialogs.MsgBox("本功能主要用于查看文件列表中全部Excel文件包含的工作表表名，找出常用工作表名并选择提取操作。如果列表中的文件非常多，则该功能运行时间会比较长，" + vbCrLf + "是否继续？", MsgBoxStyle.YesNo, "提示") = DialogResult.No Then Exit Sub


        Me.lblStat.Text = "正在枚举文件中的工作表…………"
        Me.ListBox2.Items.Clear()
        Me.Refresh()
        ' Keys are sheet names; values are the number of files containing that name.
        Dim dic As New Dictionary(Of String, Integer)


        Dim idx As Integer = 0, fIdx As Integer = 0, notUseStr As String = ""
        For Each fpStr As String In fpLst
            fIdx += 1
            Me.lblStat.Text = "正在枚举文件中的工作表，第 " & fIdx & " 个文件    共 " & fpLst.Count
            ' Skipped files still advance fIdx, so the progress text always counts up to
            ' fpLst.Count.
            If Not NPOIHelper.isAvailableExcelFile(fpStr) Then Continue For
            If Not System.IO.File.Exists(fpStr) Then Continue For

            Dim lst As List(Of String) = NPOIHelper.GetSheetList(fpStr, notUseStr)
            idx += 1
            ' Example: two files that both have Sheet1, one of which also has Data, give Sheet1→2
            ' and Data→1.
            For Each s As String In lst
                If dic.ContainsKey(s) Then
                    dic(s) += 1
                Else
                    dic.Add(s, 1)
                End If
            Next
        Next

        ' Each distinct name is added once, in Dictionary enumeration order; the counts play no
        ' part in the order here.
        For Each sh As KeyValuePair(Of String, Integer) In dic
            Me.ListBox2.Items.Add(sh.Key)
        Next

        ' notUseStr is shared by every GetSheetList call, so text left by any file switches the
        ' status to this wording.
        If notUseStr <> "" Then
            Me.lblStat.Text = "文件列表中共包含工作表 " & dic.Count & " 个，表名如上所列" + notUseStr
        Else
            Me.lblStat.Text = "文件列表中共包含工作表 " & dic.Count & " 个，根据表名出现的频率排列如上。"
        End If


    End Sub

    Private Sub Button6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button6.Click
        ListAllFileSheets(GetFileList)
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListBox2.SelectedIndexChanged
        Call UpdatePage2Next()
    End Sub

    ''' <summary>
    ''' Walks indices rather than SelectedItems and returns the selected names in list order.
    ''' </summary>
    Private Function GetSelectedSheetNames() As List(Of String)
        On Error Resume Next
        Dim lst As New List(Of String)
        Dim k As Integer
        For k = 0 To Me.ListBox2.Items.Count - 1
            Dim isSelect As Boolean = Me.ListBox2.GetSelected(k)
            If isSelect Then
                lst.Add(Me.ListBox2.Items(k).ToString)
            End If
        Next
        Return lst
    End Function

    Private Sub ListBox2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ListBox2.Click
        UpdatePage2Next()
    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button5.Click
        On Error Resume Next
        Dim k As Integer
        For k = 0 To Me.ListBox2.Items.Count - 1

            Me.ListBox2.SetSelected(k, True)
        Next
        UpdatePage2Next()
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        On Error Resume Next
        Dim k As Integer
        For k = 0 To Me.ListBox2.Items.Count - 1
            Dim isSelect As Boolean = Me.ListBox2.GetSelected(k)
            ' Flips each item's selection in place, turning the selection into its complement.
            Me.ListBox2.SetSelected(k, Not isSelect)
        Next
        UpdatePage2Next()
    End Sub

    Private Sub tbStart_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tbStart.TextChanged
        Call UpdatePage3Next()
    End Sub

    Private Sub tbEnd_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tbEnd.TextChanged
        Call UpdatePage3Next()
    End Sub

    Private Sub RefreshAreaState1(ByVal sender As Object, ByVal e As EventArgs)
        Call UpdatePage3Next()
    End Sub

    Private Sub RefreshAreaState2(ByVal sender As Object, ByVal e As EventArgs)
        Call UpdatePage3Next()
    End Sub

    Private Sub rdAreaWs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdAreaWs.CheckedChanged
        UpdatePage3Next()
    End Sub

    Private Sub rdAreaTarget_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdAreaTarget.CheckedChanged
        UpdatePage3Next()
    End Sub

    ''' <summary>
    ''' Builds the block between two addresses on ws and rejects it unless startCell is above and to
    ''' the left of endCell. For example, "C5" to "B10" is refused because column 3 exceeds column
    ''' 2. Under On Error Resume Next, an address Excel can't parse leaves fRange Nothing, and the
    ''' same message appears.
    ''' </summary>
    Private Function GetTargetRange(ByVal ws As Microsoft.Office.Interop.Excel.Worksheet, ByVal startCell As String, ByVal endCell As String) As Microsoft.Office.Interop.Excel.Range
        On Error Resume Next
        Dim fRange As Microsoft.Office.Interop.Excel.Range = Nothing
        With ws
            fRange = .Range(.Range(startCell), .Range(endCell))
            If fRange Is Nothing Then
                Dialogs.MessageDialogs.MsgBox("地址指定错误。", MsgBoxStyle.OkOnly, "提示")
                Return Nothing
            Else
                If .Range(startCell).Row > .Range(endCell).Row Or .Range(startCell).Column > .Range(endCell).Column Then
                    Dialogs.MessageDialogs.MsgBox("地址指定错误。", MsgBoxStyle.OkOnly, "提示")
                    Return Nothing
                End If
            End If
        End With

        Return fRange
    End Function

    ''' <summary>
    ''' Opens each source workbook in the add-in's Excel instance and copies the chosen area of
    ''' every sheet whose name was selected into a new sheet of a fresh workbook. Each copy is
    ''' recorded on an index sheet.
    ''' </summary>
    Public Sub DoOK_ByExe()
        On Error Resume Next

        '获取文件列表
        Dim fpList As List(Of String) = GetFileList()

        Dim shLst As List(Of String) = GetSelectedSheetNames()
        Dim cpValue As Boolean = ckOnlyValue.Checked
        Dim doKJ As Boolean = Me.ckNumUseKJ.Checked

        ' topCell and leftCell hold page 3's start and end addresses.
        Dim topCell As String = tbStart.Text.Trim
        Dim leftCell As String = tbEnd.Text.Trim

        Dim i As Integer


        '创建目标工作簿
        Dim currWb As Microsoft.Office.Interop.Excel.Workbook = AddInGlobals.AddInState._excelApp.ActiveWorkbook

        Dim targetNewWb As Microsoft.Office.Interop.Excel.Workbook = AddInGlobals.AddInState._excelApp.Workbooks.Add
        Dim targetNewWs1 As Microsoft.Office.Interop.Excel.Worksheet = targetNewWb.Worksheets.Add()
        Dim indexWs As Microsoft.Office.Interop.Excel.Worksheet = targetNewWb.Worksheets.Add()
        ' Adding a workbook activates it; this puts the previously active workbook back in front.
        currWb.Activate()
        Dim tmpWb As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim tmpWs As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim tarRange As Microsoft.Office.Interop.Excel.Range = Nothing

        If Me.rdAreaTarget.Checked = True Then
            ' Validates the addresses on a blank sheet of the new workbook before any source is
            ' opened; that sheet is later deleted with the others.
            If GetTargetRange(targetNewWs1, topCell, leftCell) Is Nothing Then Exit Sub
        End If


        Dim destCounter As Integer = 0
        AddInGlobals.AddInState._excelApp.ScreenUpdating = False
        ' With alerts off, the sheet deletions and workbook closes below run without confirmation
        ' prompts.
        AddInGlobals.AddInState._excelApp.DisplayAlerts = False
        AddInGlobals.AddInState._excelApp.Calculation = Excel.XlCalculation.xlCalculationAutomatic


        Me.Label7.Text = "共计需要处理的表格个数：" & fpList.Count & "个，正在处理……"

        ' fpList already excludes missing or non-Excel paths; a workbook that fails to open leaves
        ' tmpWb Nothing and is skipped.
        For Each fp As String In fpList

            '读取源工作簿
            tmpWb = AddInGlobals.AddInState._excelApp.Workbooks.Open(fp)
            If tmpWb Is Nothing Then Continue For

            '遍历源工作簿所有工作表，比较工作表名字
            For Each tmpWs In tmpWb.Worksheets
                ' List.Contains compares names exactly and case-sensitively, so "Sheet1" does not
                ' match "sheet1".
                If Not shLst.Contains(tmpWs.Name) Then Continue For

                '文件存在且该工作表名字存在
                If tmpWb Is Nothing Then Continue For

                If tmpWs Is Nothing Then Continue For
                ' "#" is stripped from the file, folder and sheet names used in the link strings,
                ' while fNm and sNm keep the originals for the display text.
                Dim fNm As String = Path.GetFileName(fp), sNm As String = tmpWs.Name, bkNm As String = Path.GetFileName(fp).Replace("#", ""), tmpPth As String = Path.GetDirectoryName(fp).Replace("#", ""), sNm2 As String = tmpWs.Name.Replace("#", "")
                Dim toDo As String = "cmd /c copy """ & tmpPth & "\" & bkNm & "]" & sNm2 & "#"
                Dim fp2 As String = fp & "]" & sNm2 & "#"
                Dim dispNm As String = "[" & fNm & "]" & sNm
                ' Example: fp "D:\data\q1.xlsx" with sheet "A#1" gives fp2 "D:\data\q1.xlsx]A1#"
                ' and display text "[q1.xlsx]A#1".
                Dim formulaStr As String = "=HYPERLINK(""" & fp2 & """,""" & dispNm & """)"

                ' Runs once, before the first extracted sheet. It deletes from the last sheet down
                ' to the second so the indices stay valid, and the remaining first sheet becomes
                ' the index. If no sheet ever matches, the new workbook keeps the sheets it was
                ' created with.
                If destCounter = 0 Then
                    '清空indexWs数据
                    For i = targetNewWb.Worksheets.Count To 2 Step -1
                        targetNewWb.Worksheets(i).Delete
                    Next
                    indexWs = targetNewWb.Worksheets(1)
                    With indexWs
                        .Name = "目录"

                        .Range("A1").Value = "Sheet"
                        .Range("A:A").EntireColumn.ColumnWidth = 30

                        .Range("E1").Value = "文件名"
                        .Range("G1").Value = "链接地址"
                    End With
                End If

                ' Appended after the current last sheet, so extracted sheets appear in processing
                ' order.
                targetNewWs1 = targetNewWb.Worksheets.Add(, targetNewWb.Worksheets(targetNewWb.Worksheets.Count))

                ' The name comes from the source sheet name through GenNearlyWsName, which is also
                ' given the target workbook.
                targetNewWs1.Name = ExcelHelper.GenNearlyWsName(targetNewWb, tmpWs.Name)


                Dim newTRange As Microsoft.Office.Interop.Excel.Range = targetNewWs1.Range("A1")
                Dim tRange As Microsoft.Office.Interop.Excel.Range = indexWs.Range("A2")
                ' Index row 2+destCounter holds, in column A, the new sheet's name with a link to
                ' its A1 and, in column B, the HYPERLINK formula. For example, the third extracted
                ' sheet (destCounter 2) lands on row 4.
                tRange.Offset(destCounter, 0).Value = targetNewWs1.Name
                indexWs.Hyperlinks.Add(tRange.Offset(destCounter, 0), "", "#" & targetNewWs1.Name & "!A1", targetNewWs1.Name)
                tRange.Offset(destCounter, 1).Value = formulaStr


                tRange = Nothing


                destCounter += 1
                ' The total is files times selected names; since a workbook holds each sheet name
                ' at most once, the real count can only be equal or lower.
                Me.Label7.Text = "已处理：" & destCounter & "个，共计需要处理的表格个数：" & fpList.Count * shLst.Count & "个，正在处理……"

                If rdAreaWs.Checked Then
                    ' UsedRange may start below or right of A1, but the paste always lands at A1
                    ' of the new sheet.
                    tarRange = tmpWs.UsedRange
                Else
                    tarRange = tmpWs.Range(tmpWs.Range(topCell), tmpWs.Range(leftCell))
                End If
                ' Continue For here moves on to the next sheet of the same workbook.
                If tarRange Is Nothing Then Continue For

                ' The destination is sized to the source block, so PasteSpecial fills exactly that
                ' shape.
                newTRange = newTRange.Resize(tarRange.Rows.Count, tarRange.Columns.Count)

                If cpValue Then
                    '是否仅粘贴数值
                    tarRange.Copy()
                    newTRange.PasteSpecial(Excel.XlPasteType.xlPasteValues, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, Missing.Value, Missing.Value)
                Else
                    tarRange.Copy()
                    newTRange.PasteSpecial(Excel.XlPasteType.xlPasteAll, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, Missing.Value, Missing.Value)
                End If


                ' Applied to the whole pasted block; the format's fourth section (@) covers text
                ' cells.
                If doKJ Then
                    '数值使用会计
                    newTRange.NumberFormatLocal = "_ * #,##0.00_ ;_ * -#,##0.00_ ;_ * ""-""??_ ;_ @_ "
                End If

            Next
            ' Closes the source without saving.
            tmpWb.Close(False)
            tmpWb = Nothing
        Next

        AddInGlobals.AddInState._excelApp.ScreenUpdating = True
        AddInGlobals.AddInState._excelApp.DisplayAlerts = True
        ' Ends Excel's copy mode so the last copied source range is no longer held.
        AddInGlobals.AddInState._excelApp.CutCopyMode = False

        targetNewWb.Activate()
        indexWs.Activate()
        Me.Label7.Text = "处理完毕！"
        Dialogs.MessageDialogs.MsgBox("已成功提取所需工作表", MsgBoxStyle.OkOnly, "提示")

        Me.Close()
    End Sub

    ''' <summary>
    ''' Works like DoOK_ByExe but never opens the sources. For every existing file and every
    ''' selected name, it adds a sheet and an index row and fills the sheet with formulas built from
    ''' the path and sheet name, optionally turning them into values. The sheet is added whether or
    ''' not that name exists in the file.
    ''' </summary>
    Public Sub DoOK_ByLink()
        On Error Resume Next
        Dim srcRange As Microsoft.Office.Interop.Excel.Range
        ' tarRows and tarColumns are set only in target-area mode, from the validated page 3
        ' block.
        Dim tarColumns As Integer = Nothing, tarRows As Integer = Nothing

        '获取文件列表
        Dim fpList As List(Of String) = GetFileList()

        Dim shLst As List(Of String) = GetSelectedSheetNames()
        Dim cpValue As Boolean = ckOnlyValue.Checked
        Dim doKJ As Boolean = Me.ckNumUseKJ.Checked

        Dim topCell As String = tbStart.Text.Trim
        Dim leftCell As String = tbEnd.Text.Trim

        Dim i As Integer


        '创建目标工作簿
        Dim currWb As Microsoft.Office.Interop.Excel.Workbook = AddInGlobals.AddInState._excelApp.ActiveWorkbook

        Dim targetNewWb As Microsoft.Office.Interop.Excel.Workbook = AddInGlobals.AddInState._excelApp.Workbooks.Add
        Dim targetNewWs1 As Microsoft.Office.Interop.Excel.Worksheet = targetNewWb.Worksheets.Add()
        Dim indexWs As Microsoft.Office.Interop.Excel.Worksheet = targetNewWb.Worksheets.Add()
        currWb.Activate()


        Dim tarIfRange As Microsoft.Office.Interop.Excel.Range = Nothing
        If Me.rdAreaTarget.Checked Then
            ' The block is measured on a sheet of the new workbook; its row and column counts size
            ' every destination range below.
            tarIfRange = GetTargetRange(targetNewWs1, topCell, leftCell)
            If tarIfRange Is Nothing Then Exit Sub
            tarRows = tarIfRange.Rows.Count
            tarColumns = tarIfRange.Columns.Count
        End If


        Dim destCounter As Integer = 0
        AddInGlobals.AddInState._excelApp.ScreenUpdating = False
        AddInGlobals.AddInState._excelApp.DisplayAlerts = False
        ' Automatic calculation lets the written formulas evaluate before ReadAllSheet's COUNTIF
        ' checks read them.
        AddInGlobals.AddInState._excelApp.Calculation = Excel.XlCalculation.xlCalculationAutomatic


        Me.Label7.Text = "共计需要处理的表格个数：" & fpList.Count & "个，正在处理……"

        Dim nowFx, fp, fp2, dispNm, toDo, toDo2, formulaStr As String

        For Each fp In fpList
            If System.IO.File.Exists(fp) Then
                ' "#" is removed from the file and folder names once per file; the sheet name is
                ' stripped inside the inner loop, while sh2 keeps the original for naming and
                ' display.
                nowFx = Path.GetFileName(fp).Replace("#", "")
                toDo = Path.GetDirectoryName(fp).Replace("#", "")
                For Each fpsh As String In shLst
                    Dim tname = Path.GetFileName(fp)
                    Dim sh2 As String = fpsh
                    fpsh = fpsh.Replace("#", "")


                    toDo2 = "cmd /c copy """ & toDo & "\" & nowFx & "]" & fpsh & "#"

                    fp2 = fp & "]" & fpsh & "#"
                    dispNm = "[" & tname & "]" & sh2

                    formulaStr = "=HYPERLINK(""" & fp2 & """,""" & dispNm & """)"

                    '超链接模式
                    If destCounter = 0 Then
                        '清空indexWs数据
                        For i = targetNewWb.Worksheets.Count To 2 Step -1
                            ' Runs only before the first sheet: deleting from the last sheet down
                            ' to the second leaves the first sheet as the index.
                            targetNewWb.Worksheets(i).Delete
                        Next
                        indexWs = targetNewWb.Worksheets(1)
                        With indexWs
                            .Name = "目录"

                            .Range("A1").Value = "Sheet"
                            .Range("A:A").EntireColumn.ColumnWidth = 30

                            .Range("E1").Value = "文件名"
                            .Range("G1").Value = "链接地址"
                        End With
                    End If


                    targetNewWs1 = targetNewWb.Worksheets.Add(, targetNewWb.Worksheets(targetNewWb.Worksheets.Count))

                    targetNewWs1.Name = ExcelHelper.GenNearlyWsName(targetNewWb, sh2)


                    ' Here newTRange is only the index anchor, not a paste target.
                    Dim newTRange As Microsoft.Office.Interop.Excel.Range = indexWs.Range("A2")

                    newTRange.Offset(destCounter, 0).Value = targetNewWs1.Name
                    indexWs.Hyperlinks.Add(newTRange.Offset(destCounter, 0), "", "#" & targetNewWs1.Name & "!A1", targetNewWs1.Name)
                    newTRange.Offset(destCounter, 1).Value = formulaStr

                    newTRange = Nothing


                    destCounter += 1
                    Me.Label7.Text = "已处理：" & destCounter & "个，共计需要处理的表格个数：" & fpList.Count * shLst.Count & "个，正在处理……"

                    ' Reset so the range from the previous iteration is never reused; ReadAllSheet
                    ' sets it through its ByRef parameter.
                    srcRange = Nothing
                    If rdAreaWs.Checked Then
                        ' Whole-sheet mode: ReadAllSheet grows the formula block until an empty
                        ' border is found and returns its extent in srcRange.
                        ReadAllSheet(toDo2, targetNewWs1, srcRange)
                    Else
                        srcRange = targetNewWs1.Range("A1").Resize(tarRows, tarColumns)
                        srcRange.Cells(1, 1).Formula = toDo2 & "!A1=" & topCell.Replace("'", "")
                        srcRange.Cells(1, 1).Select
                        srcRange.PasteSpecial(Excel.XlPasteType.xlPasteFormulas, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, Missing.Value, Missing.Value)
                    End If

                    ' Copying the block onto itself as values replaces the formulas with their
                    ' current results.
                    If cpValue Then
                        '是否仅粘贴数值
                        srcRange.Copy()
                        srcRange.PasteSpecial(Excel.XlPasteType.xlPasteValues, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, Missing.Value, Missing.Value)
                    End If

                    If doKJ Then
                        '数值使用会计
                        srcRange.NumberFormatLocal = "_ * #,##0.00_ ;_ * -#,##0.00_ ;_ * ""-""??_ ;_ @_ "
                    End If
                Next

            End If
        Next

        AddInGlobals.AddInState._excelApp.ScreenUpdating = True
        AddInGlobals.AddInState._excelApp.DisplayAlerts = True
        AddInGlobals.AddInState._excelApp.CutCopyMode = False

        targetNewWb.Activate()
        indexWs.Activate()
        Me.Label7.Text = "处理完毕！"
        Dialogs.MessageDialogs.MsgBox("已成功提取所需工作表", MsgBoxStyle.OkOnly, "提示")

        Me.Close()
    End Sub

    ''' <summary>
    ''' Sizes a formula block for whole-sheet mode without knowing the source's extent. It starts
    ''' with A1:K31, then each pass adds a 31-row band below and an 11-column band to the right,
    ''' writing lnkStr-based formulas into them. It stops at the first pass where both new bands
    ''' hold only cells COUNTIF counts as 0, and returns the A1-based block through ByRef dataRange;
    ''' the function itself sets no return value.
    ''' </summary>
    Public Function ReadAllSheet(ByVal lnkStr As String, ByVal tmpWs As Microsoft.Office.Interop.Excel.Worksheet, ByRef dataRange As Microsoft.Office.Interop.Excel.Range)
        On Error Resume Next
        Dim isAvailableDate As Boolean = False

        Dim fRowIdx As Long = 1
        Dim fColIdx As Long = 1
        Dim lRowIdx As Long = 1
        Dim lColIdx As Long = 1


        Dim detectedTimes As Integer = 0

        Do
            isAvailableDate = False
            detectedTimes += 1
            If detectedTimes = 1 Then
                '第一遍检测，检测左上角
                lRowIdx = fRowIdx + 30
                lColIdx = fColIdx + 10
                With tmpWs
                    dataRange = .Range(.Cells(1, 1), .Cells(lRowIdx, lColIdx))
                End With

                dataRange.Cells(1, 1).Formula = lnkStr & "!A1=" & dataRange.Cells(1, 1).Formula.Replace("'", "")
                dataRange.Cells(1, 1).Select
                dataRange.PasteSpecial(Excel.XlPasteType.xlPasteFormulas, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, Missing.Value, Missing.Value)
                ' Data is present when fewer cells than all count as 0. The loop can't end on this
                ' pass, because the exit test also needs detectedTimes above 1.
                If AddInGlobals.AddInState._excelApp.WorksheetFunction.CountIf(dataRange, 0) < dataRange.Cells.Count Then isAvailableDate = True
                If isAvailableDate = False Then
                    dataRange.Clear()
                End If
            Else
                ' Each later pass starts one past the previous extent; after A1:K31, fRowIdx is
                ' 32, fColIdx 12, lRowIdx 62 and lColIdx 22.
                fRowIdx = lRowIdx + 1
                fColIdx = lColIdx + 1
                lRowIdx = fRowIdx + 30
                lColIdx = fColIdx + 10

                With tmpWs
                    ' Band below the previous block, spanning columns 1 through lColIdx.
                    dataRange = .Range(.Cells(fRowIdx, 1), .Cells(lRowIdx, lColIdx))
                End With

                dataRange.Cells(1, 1).Formula = lnkStr & "!A1=" & dataRange.Cells(1, 1).Formula.Replace("'", "")
                dataRange.Cells(1, 1).Select
                dataRange.PasteSpecial(Excel.XlPasteType.xlPasteFormulas, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, Missing.Value, Missing.Value)
                If AddInGlobals.AddInState._excelApp.WorksheetFunction.CountIf(dataRange, 0) < dataRange.Cells.Count Then isAvailableDate = True

                '第二遍开始检测左侧和上方，检查是否需要扩展表格大小
                '左侧
                With tmpWs
                    ' Band to the right of the previous block, rows 1 through fRowIdx-1, so it
                    ' doesn't overlap the band below.
                    dataRange = .Range(.Cells(1, fColIdx), .Cells(fRowIdx - 1, lColIdx))
                End With

                dataRange.Cells(1, 1).Formula = lnkStr & "!A1=" & dataRange.Cells(1, 1).Formula.Replace("'", "")
                dataRange.Cells(1, 1).Select
                dataRange.PasteSpecial(Excel.XlPasteType.xlPasteFormulas, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, Missing.Value, Missing.Value)
                If AddInGlobals.AddInState._excelApp.WorksheetFunction.CountIf(dataRange, 0) < dataRange.Cells.Count Then isAvailableDate = True

                ' Both bands empty: they are cleared and the extent rolls back to the previous
                ' block. For data reaching row 40, column E, pass 1 finds data in A1:K31 and pass
                ' 2 in rows 32–62, while pass 3's bands are empty, so the result is A1:V62. If the
                ' first two passes both find nothing, the result is the cleared A1:K31.
                If isAvailableDate = False Then
                    With tmpWs
                        dataRange = .Range(.Cells(fRowIdx, 1), .Cells(lRowIdx, lColIdx))
                        dataRange.Clear()
                        dataRange = .Range(.Cells(1, fColIdx), .Cells(fRowIdx - 1, lColIdx))
                        dataRange.Clear()

                    End With
                    lRowIdx = fRowIdx - 1
                    lColIdx = fColIdx - 1
                End If

            End If


        Loop Until isAvailableDate = False And detectedTimes > 1

        With tmpWs
            dataRange = .Range(.Cells(1, 1), .Cells(lRowIdx, lColIdx))
        End With
    End Function

    ''' <summary>
    ''' Next is enabled as soon as ListBox1 has any entry; validity is filtered later by
    ''' GetFileList.
    ''' </summary>
    Private Sub UpdatePage1Next()
        On Error Resume Next
        If Me.ListBox1.Items.Count <= 0 Then
            MyWizard1.EnableNext(False)
        Else
            MyWizard1.EnableNext(True)
        End If
    End Sub

    ''' <summary>
    ''' Page 2 needs at least one selected sheet name.
    ''' </summary>
    Private Sub UpdatePage2Next()
        On Error Resume Next
        If Me.ListBox2.SelectedItems.Count < 1 Then
            MyWizard1.EnableNext(False)
        Else
            MyWizard1.EnableNext(True)
        End If
    End Sub

    ''' <summary>
    ''' Whole-sheet mode always allows finishing; target mode needs both address boxes non-empty,
    ''' and their validity is checked only at extraction time by GetTargetRange.
    ''' </summary>
    Private Sub UpdatePage3Next()
        On Error Resume Next
        If rdAreaTarget.Checked Then
            If tbStart.Text.Length > 0 And tbEnd.Text.Length > 0 Then
                MyWizard1.EnableNext(True)
            Else
                MyWizard1.EnableNext(False)
            End If
        Else
            MyWizard1.EnableNext(True)
        End If

    End Sub

    ''' <summary>
    ''' The drag handlers take the list box from sender, so they work for whichever list box is
    ''' passed here.
    ''' </summary>
    Sub EnableDragFile(ByVal lbox As ListBox)
        lbox.AllowDrop = True
        AddHandler lbox.DragEnter, AddressOf ListBox_DragEnter
        AddHandler lbox.DragOver, AddressOf ListBox_DragOver
        AddHandler lbox.DragDrop, AddressOf ListBox_DragDrop
    End Sub

    Private Sub ListBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Every drag is accepted on enter and over; DragDrop ignores data that isn't a file list.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub ListBox_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub ListBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        On Error Resume Next
        Dim lbx As ListBox = sender
        Dim pStrs() As String

        If e.Data.GetDataPresent(DataFormats.FileDrop, False) Then
            pStrs = e.Data.GetData(DataFormats.FileDrop)
            Dim pstr As String
            For Each pstr In pStrs
                ' Duplicate paths are skipped, and dropped entries are not checked for brackets
                ' the way Button1's are.
                If lbx.Items.Contains(pstr) Then Continue For
                lbx.Items.Add(pstr)
            Next
            Call UpdatePage1Next()
        End If
    End Sub

    Private Sub 全选ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 全选ToolStripMenuItem.Click
        ' The context menu items act on ListBox2 through ControlHelper, alongside Buttons 5 and 4
        ' for select all and invert.
        ControlHelper.ListBoxHelper.SelectAll(ListBox2)
    End Sub

    Private Sub 全不选ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 全不选ToolStripMenuItem.Click
        ControlHelper.ListBoxHelper.UnSelectAll(ListBox2)
    End Sub

    Private Sub 反选ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 反选ToolStripMenuItem.Click
        ControlHelper.ListBoxHelper.SelectOppsite(ListBox2)
    End Sub
End Class
End Namespace
