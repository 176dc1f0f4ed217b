' Drives a three-page wizard that pulls chosen worksheets from many Excel files into one new
' workbook. Page one collects file paths from a dialog or drag-and-drop. Page two lists sheet
' names from those files for the user to pick. Page three sets the area and format options. Finish
' then runs one of two extractors: DoOK_ByExe opens each source workbook and copies ranges, while
' DoOK_ByLink writes external-link formulas without opening the files. Both build a "List" sheet
' that indexes every sheet they create, and each Refresh routine enables the wizard's Next button
' only when its page is complete.
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Imports VelnoMex.FinAudit.Audit
Imports VelnoMex.Constant
Imports System.IO
Public Class ExtractSheet_Form

    ''' <summary>
    ''' Sets up the wizard before the form is shown; the page events below rely on the panels being
    ''' registered in this order.
    ''' </summary>
    Private Sub ExtractFile_Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Panels and titles are passed in matching positions, so panel N is shown with title N;
        ' unused slots are Nothing.
        MyWizard1.AddPanel(Panel1, Panel2, Panel3, Nothing, Nothing, Nothing, Nothing, Nothing)
        MyWizard1.AddTitle("第一步：选择Excel文件", "第二步：选择要提取的表名", "第三步：数据选项", Nothing, Nothing, Nothing, Nothing, Nothing)
        MyWizard1.StepInto(1)
        ' Drop support is attached at runtime rather than through Handles clauses, so the drag
        ' handlers below are wired only here.
        EnableDragFile(ListBox1)
        ListBox2.ContextMenuStrip = ContextMenuStrip1
    End Sub
    ''' <summary>
    ''' Checked after the form is shown so Next starts disabled while the file list is empty.
    ''' </summary>
    Private Sub ExtractFile_Form_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        RefreshPage1()
    End Sub
#Region "核心处理"
    ''' <summary>
    ''' 第1页:点完成后
    ''' </summary>
    Private Sub MyWizard1_Page1_Next(sender As Object, e As EventArgs) Handles MyWizard1.Page1_Next
        MyWizard1.StepNext(1)
        ' Sheet names are loaded when page two is entered, using only paths that pass the
        ' GetFileList filter.
        InitWsNames(GetFileList())
        RefreshPage2()
    End Sub

    ''' <summary>
    ''' 第2页:点完成后
    ''' </summary>
    Private Sub MyWizard1_Page2_Next(sender As Object, e As EventArgs) Handles MyWizard1.Page2_Next
        MyWizard1.StepNext(1)
        RefreshPage3()
    End Sub

    ''' <summary>
    ''' 第3页:点完成后
    ''' </summary>
    Private Sub MyWizard1_Page3_Next(sender As Object, e As EventArgs) Handles MyWizard1.Page3_Next
        On Error Resume Next
        ' The checkbox picks the extractor: checked builds link formulas without opening files,
        ' unchecked opens each workbook and copies from it.
        If ckUseFastMode.Checked = True Then
            DoOK_ByLink()
        Else
            DoOK_ByExe()
        End If
    End Sub

    ''' <summary>
    ''' 取消时关闭窗体
    ''' </summary>
    Private Sub MyWizard1_PageCancel(sender As Object, e As EventArgs) Handles MyWizard1.PageCancel
        Me.Close()
    End Sub
#End Region
#Region "第一页事件"
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim ofile As New System.Windows.Forms.OpenFileDialog
        ofile.Title = "请选择文件,按住Ctrl、Shift可多选"
        ofile.Filter = "Excel文件(*.xls;*.xlsx;*.xlsm)|*.xls;*.xlsx;*.xlsm"
        ofile.Multiselect = True
        ' A cancelled dialog leaves the list unchanged.
        If (ofile.ShowDialog() <> DialogResult.OK) Then Exit Sub
        Dim fileNames As String() = ofile.FileNames
        If fileNames Is Nothing Or fileNames.Count <= 0 Then Exit Sub
        Dim k As Integer = 0
        For Each fileName As String In fileNames
            k += 1
            ' Paths already listed are skipped, so picking the same file twice adds it once.
            If ListBox1.Items.Contains(fileName) Then Continue For
            ListBox1.Items.Add(fileName)
        Next
        ' The warning is shown but the paths stay in the list; the user decides whether to go on.
        If isFilePathContainIllegeChar() Then
            VelnoMex.Utils.CommHelper.MSGTT("文件路径包含非法字符 [  ] 如果继续，将无法读取对应文件的数据！", MsgBoxStyle.Exclamation, "数据工具箱")
        End If
        RefreshPage1()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ListBox1.Items.Clear()
        RefreshPage1()
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        On Error Resume Next
        ' Selected items are copied into an ArrayList first, because removing items while
        ' enumerating the live SelectedItems collection would change it during the loop.
        Dim sItem As System.Collections.IEnumerator = New System.Collections.ArrayList(Me.ListBox1.SelectedItems).GetEnumerator
        Dim itmobj As Object
        While sItem.MoveNext()
            itmobj = sItem.Current()
            Me.ListBox1.Items.Remove(itmobj.ToString())
        End While
        RefreshPage1()
    End Sub

    ''' <summary>
    ''' Returns True if any listed path that is an existing Excel file contains a square bracket.
    ''' Brackets clash with the [file] part of the link and HYPERLINK formulas built later. Paths
    ''' that fail the Excel or existence checks are ignored here.
    ''' </summary>
    Public Function isFilePathContainIllegeChar() As Boolean
        On Error Resume Next
        Dim filePath As String
        Dim rtn As Boolean = False
        Dim fileEnum As System.Collections.IEnumerator = Me.ListBox1.Items.GetEnumerator
        While fileEnum.MoveNext
            filePath = fileEnum.Current
            If VelnoMex.Utils.FileHelper.IsExcelFile(filePath) = False Then Continue While
            If File.Exists(filePath) = False Then Continue While
            If filePath.IndexOf("[") >= 0 Or filePath.IndexOf("]") >= 0 Then
                rtn = True
            End If
        End While
        Return rtn
    End Function
    ''' <summary>
    ''' 获取符合条件的文件列表
    ''' </summary>
    ''' <returns></returns>
    Private Function GetFileList() As List(Of String)
        ' Filters ListBox1 down to existing Excel files in list order; an empty list comes back
        ' when nothing qualifies.
        On Error Resume Next
        Dim rtn As New List(Of String)
        Dim fileEnum As System.Collections.IEnumerator = Me.ListBox1.Items.GetEnumerator
        While fileEnum.MoveNext
            Dim itmObj As Object = fileEnum.Current
            If VelnoMex.Utils.FileHelper.IsExcelFile(itmObj) = False Then Continue While
            If File.Exists(itmObj) = False Then Continue While
            rtn.Add(itmObj)
        End While
        Return rtn
    End Function
#End Region
#Region "第二页事件"
    ''' <summary>
    ''' 获取表清单
    ''' </summary>
    ''' <param name="fpLst"></param>
    Private Sub InitWsNames(ByVal fpLst As List(Of String))
        ' Only one file is read here for speed, so page two offers only the sheet names of the
        ' file NPOIHelper returns; Button6 gives the slower union over all files.
        On Error Resume Next
        lblStat.Text = "正在从第一个Excel文件中读取表名..."
        ListBox2.Items.Clear()
        Me.Refresh()
        Dim fp As String = NPOIHelper.GetFirstExcelFile(fpLst)
        ' An empty path means no usable file was found, and the list stays empty, which keeps Next
        ' disabled.
        If fp = "" Then
            lblStat.Text = "未读取到表名."
            Exit Sub
        End If
        Dim retMsg As String = ""
        Dim wsList As List(Of String) = NPOIHelper.GetSheetList(fp, retMsg)
        For Each itm As String In wsList
            ListBox2.Items.Add(itm)
        Next
        ' Status text reports the source file, the number of names found, and any message
        ' GetSheetList returned.
        lblStat.Text = "从文件:" & IO.Path.GetFileName(fp) & "中找到" & ListBox2.Items.Count & "个表名。" & retMsg
    End Sub

    ''' <summary>
    ''' Gathers the sheet names of every usable file after the user confirms. The dictionary keys
    ''' give each name once even when many files share it. Files that fail either check are skipped
    ''' but still counted in the progress text.
    ''' </summary>
    Private Sub InitWsNamesAll(ByVal fpLst As List(Of String))
        On Error Resume Next
        If VelnoMex.Utils.CommHelper.MSGTT("获取全部工作表名，将耗费较长时间。 是否继续？", MsgBoxStyle.YesNo, "数据工具箱") = MsgBoxResult.No Then Exit Sub
        lblStat.Text = "正在获取表名..."
        ListBox2.Items.Clear()
        Me.Refresh()
        Dim dic As New Dictionary(Of String, Integer)
        Dim kCount As Integer = 0
        Dim kFile As Integer = 0
        Dim retMsg As String = ""
        For Each fp As String In fpLst
            kFile += 1
            lblStat.Text = "正在获取工作表名: " & kFile & " / " & fpLst.Count
            If NPOIHelper.isAvailableExcelFile(fp) = False Then Continue For
            If File.Exists(fp) = False Then Continue For
            Dim wsList As List(Of String) = NPOIHelper.GetSheetList(fp, retMsg)
            kCount += 1
            For Each itm As String In wsList
                ' The value counts how many files hold this name; only the keys are shown in the
                ' list.
                If dic.ContainsKey(itm) Then
                    dic.Item(itm) += 1
                Else
                    dic.Add(itm, 1)
                End If
            Next
        Next
        For Each keyValPair As KeyValuePair(Of String, Integer) In dic
            ListBox2.Items.Add(keyValPair.Key)
        Next

        If retMsg <> "" Then
            lblStat.Text = "共找到" & dic.Count & "个表名。" & retMsg
        Else
            lblStat.Text = "共找到" & dic.Count & "个表名"
        End If
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox2.SelectedIndexChanged
        RefreshPage2()
    End Sub
    ''' <summary>
    ''' Returns the selected names in list order; an empty result keeps page two's Next disabled
    ''' through RefreshPage2.
    ''' </summary>
    Private Function GetSelectedWsList() As List(Of String)
        On Error Resume Next
        Dim rtn As New List(Of String)
        For i As Integer = 0 To ListBox2.Items.Count - 1
            Dim isSelect As Boolean = ListBox2.GetSelected(i)
            If isSelect = True Then
                rtn.Add(ListBox2.Items(i).ToString)
            End If
        Next
        Return rtn
    End Function


    Private Sub ListBox2_Click(sender As Object, e As EventArgs) Handles ListBox2.Click
        RefreshPage2()
    End Sub

    ''' <summary>
    ''' Selects every sheet name; RefreshPage2 is called so Next reflects the new selection.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        On Error Resume Next
        For i As Integer = 0 To ListBox2.Items.Count - 1
            ListBox2.SetSelected(i, True)
        Next
        RefreshPage2()
    End Sub
    ''' <summary>
    ''' Inverts each item's selection, so selected names become unselected and the reverse.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        On Error Resume Next
        For i As Integer = 0 To ListBox2.Items.Count - 1
            Dim isSel As Boolean = ListBox2.GetSelected(i)
            ListBox2.SetSelected(i, Not isSel)
        Next
        RefreshPage2()
    End Sub
#End Region
    Private Sub tbStart_TextChanged(sender As Object, e As EventArgs) Handles tbStart.TextChanged
        RefreshPage3()
    End Sub

    Private Sub tbEnd_TextChanged(sender As Object, e As EventArgs) Handles tbEnd.TextChanged
        RefreshPage3()
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs)
        RefreshPage3()
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs)
        RefreshPage3()
    End Sub

    Private Sub rdAreaWs_CheckedChanged(sender As Object, e As EventArgs) Handles rdAreaWs.CheckedChanged
        RefreshPage3()
    End Sub

    Private Sub rdAreaTarget_CheckedChanged(sender As Object, e As EventArgs) Handles rdAreaTarget.CheckedChanged
        RefreshPage3()
    End Sub
    ''' <summary>
    ''' Replaces the one-file name list with the union over all usable files.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        InitWsNamesAll(GetFileList())
    End Sub
    ''' <summary>
    ''' Builds the range between two typed addresses on the given sheet. Errors are skipped, so an
    ''' address Excel cannot parse leaves tmpRng as Nothing and shows the first message.
    ''' </summary>
    Private Function GetRangeByAddr(ByVal tmpWs As Worksheet, ByVal sAddr As String, ByVal eAddr As String) As Range
        On Error Resume Next
        Dim tmpRng As Range = Nothing
        With tmpWs
            tmpRng = .Range(.Range(sAddr), .Range(eAddr))
        End With
        If tmpRng Is Nothing Then
            VelnoMex.Utils.CommHelper.MSGTT("无法识别填写的单元格地址，请重新填写", MsgBoxStyle.OkOnly, "数据工具箱")
            Return Nothing
        End If
        ' The start must not lie below or to the right of the end. For example, C5 to B9 is
        ' rejected because column 3 > 2, and B9 to C5 is rejected because row 9 > 5.
        If tmpWs.Range(sAddr).Row > tmpWs.Range(eAddr).Row Or tmpWs.Range(sAddr).Column > tmpWs.Range(eAddr).Column Then
            VelnoMex.Utils.CommHelper.MSGTT("起始单元格在结束单元格之后，请重新填写", MsgBoxStyle.OkOnly, "数据工具箱")
            Return Nothing
        End If
        Return tmpRng
    End Function
    ''' <summary>
    ''' 真正执行代码,提取结果放在一个新工作簿
    ''' </summary>
    Public Sub DoOK_ByExe()
        ' Opens every listed file through Excel, and for each sheet whose name was selected,
        ' copies the chosen area onto a new sheet of a fresh workbook.
        On Error Resume Next
        Dim fpLst As List(Of String) = GetFileList()
        Dim wsList As List(Of String) = GetSelectedWsList()
        Dim isOnlyValue As Boolean = ckOnlyValue.Checked
        Dim isNumUseKJ As Boolean = ckNumUseKJ.Checked
        Dim sAddr As String = tbStart.Text.Trim
        Dim eAddr As String = tbEnd.Text.Trim
        Dim nowWb As Workbook = GLB.xlApp.ActiveWorkbook
        ' A new workbook plus two added sheets; the extra default sheets are removed when the
        ' first match is found.
        Dim tarWb As Workbook = GLB.xlApp.Workbooks.Add()
        Dim tarWs As Worksheet = tarWb.Worksheets.Add()
        Dim tarWsList As Worksheet = tarWb.Worksheets.Add()
        ' Adding a workbook makes it active, so focus goes back to the workbook that was active
        ' before.
        nowWb.Activate()

        Dim tmpWb As Workbook = Nothing
        Dim tmpWs As Worksheet = Nothing
        Dim tmpRng As Range = Nothing
        ' In target-area mode, the typed addresses are checked on the empty target sheet before
        ' any file is opened; a bad address ends the run here.
        If rdAreaTarget.Checked = True Then
            If GetRangeByAddr(tarWs, sAddr, eAddr) Is Nothing Then Exit Sub
        End If

        Dim ii As Integer
        Dim tarWsIndex As Integer = 0
        GLB.xlApp.ScreenUpdating = False
        GLB.xlApp.DisplayAlerts = False
        ' Automatic calculation is set so that formulas pasted with xlPasteAll are evaluated in
        ' the new workbook.
        GLB.xlApp.Calculation = XlCalculation.xlCalculationAutomatic
        Label7.Text = "开始..共" & fpLst.Count & "个文件"
        For Each fp As String In fpLst

            tmpWb = GLB.xlApp.Workbooks.Open(fp)
            If tmpWb Is Nothing Then Continue For
            ' Sheets are walked in each workbook's own order, and names not selected on page two
            ' are skipped. A file without a selected sheet adds nothing.
            For Each tmpWs In tmpWb.Worksheets
                If wsList.Contains(tmpWs.Name) = False Then Continue For
                If tmpWb Is Nothing Then Continue For
                If tmpWs Is Nothing Then Continue For
                Dim fileNameOnly As String = IO.Path.GetFileName(fp)
                Dim wsName As String = tmpWs.Name
                ' Apostrophes are doubled because the names sit inside single quotes in an Excel
                ' reference; a sheet called Q'1 becomes 'Q''1'.
                Dim fName As String = IO.Path.GetFileName(fp).Replace("'", "''")
                Dim fDir As String = IO.Path.GetDirectoryName(fp).Replace("'", "''")
                Dim sheetName As String = tmpWs.Name.Replace("'", "''")
                Dim lnkStr As String = "='" & fDir & "\[" & fName & "]" & sheetName & "'"
                Dim bkAddr As String = fp & "#'" & sheetName & "'"
                Dim tarText As String = "[" & fileNameOnly & "]" & wsName
                ' Builds a formula such as =HYPERLINK("C:\d\f.xlsx#'Sheet1'!A1","[f.xlsx]Sheet1")
                ' that opens the source sheet when clicked.
                Dim hyper As String = "=HYPERLINK(""" & bkAddr & "!A1"",""" & tarText & """)"

                ' Done once, on the first matched sheet: sheets 2 onward are deleted, and sheet 1
                ' becomes the index with headers in A1, A3 and B3.
                If tarWsIndex = 0 Then
                    ' Deleting from the last index down keeps the remaining indexes valid while
                    ' sheets are removed.
                    For ii = tarWb.Worksheets.Count To 2 Step -1 '删除多出的工作表.从后向前删除
                        tarWb.Worksheets(ii).Delete()
                    Next
                    tarWsList = tarWb.Worksheets(1)
                    tarWsList.Name = "List"
                    tarWsList.Range("A1").Value = "Sheets List"
                    tarWsList.Range("A1:B1").EntireColumn.ColumnWidth = 30
                    tarWsList.Range("A3").Value = "Sheet Name"
                    tarWsList.Range("B3").Value = "Source"

                End If
                ' Each extracted sheet is appended at the end, so the order follows files first
                ' and then sheets within each file.
                tarWs = tarWb.Worksheets.Add(After:=tarWb.Worksheets(tarWb.Worksheets.Count))
                tarWs.Name = VelnoMex.Utils.WorkSheetHelper.GetNearlyValidWsName(tarWb, tmpWs.Name)

                Dim cpRng As Range = tarWs.Range("A1")
                ' Row 4 + tarWsIndex holds one entry per created sheet: column A links inside the
                ' workbook to that sheet, and column B holds the HYPERLINK formula to the source.
                With tarWsList.Range("A4")
                    .Offset(tarWsIndex, 0).Value = tarWs.Name
                    tarWsList.Hyperlinks.Add(.Offset(tarWsIndex, 0), "", "'" & tarWs.Name & "'" & "!A1", tarWs.Name)
                    .Offset(tarWsIndex, 1).Value = hyper
                End With

                tarWsIndex += 1
                ' The total is files × selected names, for example 3 files × 2 names = 6. It
                ' assumes every file holds every selected sheet.
                Label7.Text = "正在提取第" & tarWsIndex & "个工作表，共" & fpLst.Count * wsList.Count & "个工作表"

                ' Whole-sheet mode copies the source UsedRange; otherwise the same typed addresses
                ' are used on each source sheet.
                If rdAreaWs.Checked = True Then
                    tmpRng = tmpWs.UsedRange
                Else
                    tmpRng = tmpWs.Range(tmpWs.Range(sAddr), tmpWs.Range(eAddr))
                End If
                If tmpRng Is Nothing Then
                    Continue For
                End If
                ' The paste target is A1 resized to the source's size, so data always starts at A1
                ' whatever the source offset.
                cpRng = cpRng.Resize(tmpRng.Rows.Count, tmpRng.Columns.Count)
                ' Values-only pastes results without formulas or formats; otherwise everything is
                ' pasted, including formats.
                If isOnlyValue = True Then
                    tmpRng.Copy()
                    cpRng.PasteSpecial(XlPasteType.xlPasteValues, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone)
                Else
                    tmpRng.Copy()
                    cpRng.PasteSpecial(XlPasteType.xlPasteAll, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone)
                End If
                If isNumUseKJ Then
                    ' A local number format with thousands separators and two decimals; zero shows
                    ' as "-" and text keeps an aligned layout.
                    cpRng.NumberFormatLocal = "_ * #,##0.00_ ;_ * -#,##0.00_ ;_ * ""-""??_ ;_ @_ "
                End If

            Next
            ' Each source is closed without saving, so the copy never changes the source file.
            tmpWb.Close(SaveChanges:=False)
            tmpWb = Nothing
        Next
        GLB.xlApp.ScreenUpdating = True
        GLB.xlApp.DisplayAlerts = True
        GLB.xlApp.CutCopyMode = False '这一步不可少，否则重置CutCopy模式会引发系统弹窗，导致整体卡顿
        tarWb.Activate()
        tarWsList.Activate()

        Label7.Text = "全部完成.请保存本文件"
        VelnoMex.Utils.CommHelper.MSGTT("完成提取", MsgBoxStyle.OkOnly, "数据工具箱")
        Me.Close()
    End Sub
    ''' <summary>
    ''' 通过链接计算提取数据,提取结果放在一个新工作簿,速度较快,不打开文件
    ''' </summary>
    Public Sub DoOK_ByLink()
        ' Builds external-reference formulas to each listed file and each selected sheet name
        ' without opening the files. A sheet is created for every file and name pair, whether or
        ' not the file holds that sheet.
        On Error Resume Next
        Dim fpLst As List(Of String) = GetFileList()
        Dim wsList As List(Of String) = GetSelectedWsList()
        Dim isOnlyValue As Boolean = ckOnlyValue.Checked
        Dim isNumUseKJ As Boolean = ckNumUseKJ.Checked
        Dim sAddr As String = tbStart.Text.Trim
        Dim eAddr As String = tbEnd.Text.Trim
        Dim nowWb As Workbook = GLB.xlApp.ActiveWorkbook
        Dim tarWb As Workbook = GLB.xlApp.Workbooks.Add()
        Dim tarWs As Worksheet = tarWb.Worksheets.Add()
        Dim tarWsList As Worksheet = tarWb.Worksheets.Add()
        nowWb.Activate()

        Dim tmpRng As Range = Nothing
        Dim rSize As Integer
        Dim cSize As Integer
        ' The range is built on the target sheet only to measure it; for B2:D5, rSize = 4 and
        ' cSize = 3.
        If rdAreaTarget.Checked Then
            tmpRng = GetRangeByAddr(tarWs, sAddr, eAddr)
            If tmpRng Is Nothing Then Exit Sub
            rSize = tmpRng.Rows.Count
            cSize = tmpRng.Columns.Count
        End If
        Dim ii As Integer
        Dim tarWsIndex As Integer = 0
        GLB.xlApp.ScreenUpdating = False
        GLB.xlApp.DisplayAlerts = False
        GLB.xlApp.Calculation = XlCalculation.xlCalculationAutomatic
        Label7.Text = "开始..共" & fpLst.Count & "个文件"
        For Each fp As String In fpLst
            If File.Exists(fp) = False Then Continue For
            Dim fName As String = IO.Path.GetFileName(fp).Replace("'", "''")
            Dim fDir As String = IO.Path.GetDirectoryName(fp).Replace("'", "''")
            ' Here wsName is reassigned to its escaped form for the formulas, and sheetName keeps
            ' the raw name for the sheet title and display text.
            For Each wsName As String In wsList
                Dim fileNameOnly As String = IO.Path.GetFileName(fp)
                Dim sheetName As String = wsName
                wsName = wsName.Replace("'", "''")
                ' Produces a prefix like ='C:\d\[f.xlsx]Sheet1', which becomes a full reference
                ' once "!" and a cell address are added.
                Dim lnkStr As String = "='" & fDir & "\[" & fName & "]" & wsName & "'"
                Dim bkAddr As String = fp & "#'" & wsName & "'"
                Dim tarText As String = "[" & fileNameOnly & "]" & sheetName
                Dim hyper As String = "=HYPERLINK(""" & bkAddr & "!A1"",""" & tarText & """)"

                If tarWsIndex = 0 Then
                    For ii = tarWb.Worksheets.Count To 2 Step -1 '删除多出的工作表.从后向前删除
                        tarWb.Worksheets(ii).Delete()
                    Next
                    tarWsList = tarWb.Worksheets(1)
                    tarWsList.Name = "List"
                    tarWsList.Range("A1").Value = "Sheets List"
                    tarWsList.Range("A1:B1").EntireColumn.ColumnWidth = 30
                    tarWsList.Range("A3").Value = "Sheet Name"
                    tarWsList.Range("B3").Value = "Source"

                End If
                tarWs = tarWb.Worksheets.Add(After:=tarWb.Worksheets(tarWb.Worksheets.Count))
                tarWs.Name = VelnoMex.Utils.WorkSheetHelper.GetNearlyValidWsName(tarWb, sheetName)
                With tarWsList.Range("A4")
                    .Offset(tarWsIndex, 0).Value = tarWs.Name
                    tarWsList.Hyperlinks.Add(.Offset(tarWsIndex, 0), "", "'" & tarWs.Name & "'" & "!A1", tarWs.Name)
                    .Offset(tarWsIndex, 1).Value = hyper
                End With

                tarWsIndex += 1
                Label7.Text = "正在提取第" & tarWsIndex & "个工作表，共" & fpLst.Count * wsList.Count & "个工作表"
                Dim cpRng As Range = Nothing
                ' Whole-sheet mode grows the linked block in steps inside ReadAllSheet, which
                ' hands back the filled range through cpRng.
                If rdAreaWs.Checked = True Then '读取整个表
                    cpRng = Nothing
                    ReadAllSheet(lnkStr, tarWs, cpRng)
                Else
                    cpRng = tarWs.Range("A1").Resize(rSize, cSize)
                    ' The "$" signs are removed so the reference is relative; for B2:D5 the
                    ' formula in A1 is ...!B2.
                    cpRng.Cells(1, 1).Formula = lnkStr & "!" & sAddr.Replace("$", "")
                    cpRng.Cells(1, 1).Copy()

                    ' Pasting that one formula over the rSize × cSize block shifts it per cell, so
                    ' C4 points to D5. With "$" kept, every cell would point to B2.
                    cpRng.PasteSpecial(XlPasteType.xlPasteFormulas, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone)
                End If
                ' Copying the block onto itself as values replaces the links with their current
                ' results, so the new workbook no longer depends on the source files.
                If isOnlyValue Then
                    cpRng.Copy()
                    cpRng.PasteSpecial(XlPasteType.xlPasteValues, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone)
                End If
                If isNumUseKJ Then
                    cpRng.NumberFormatLocal = "_ * #,##0.00_ ;_ * -#,##0.00_ ;_ * ""-""??_ ;_ @_ "
                End If
            Next

        Next
        GLB.xlApp.ScreenUpdating = True
        GLB.xlApp.DisplayAlerts = True
        GLB.xlApp.CutCopyMode = False '这一步不可少，否则重置CutCopy模式会引发系统弹窗，导致整体卡顿
        tarWb.Activate()
        tarWsList.Activate()
        Label7.Text = "全部完成.请保存本文件"
        VelnoMex.Utils.CommHelper.MSGTT("完成提取", MsgBoxStyle.OkOnly, "数据工具箱")
        Me.Close()
    End Sub
    ''' <summary>
    ''' 提取整个工作表
    ''' </summary>
    ''' <param name="tmpWs"></param>
    ''' <param name="dataRange"></param>
    ''' <returns></returns>
    Public Function ReadAllSheet(ByVal lnkStr As String, ByVal tmpWs As Worksheet, ByRef dataRange As Range)
        ' Fills the target sheet with link formulas in growing blocks until a new band comes back
        ' empty. It leaves dataRange covering A1 to the last block kept.
        On Error Resume Next
        Dim rtn As Object
        Dim usedFlag As Boolean = False
        Dim r1 As Long = 1, c1 As Long = 1
        Dim r2 As Long = 1, c2 As Long = 1
        Dim ii As Integer = 0
        Do
            usedFlag = False
            ii += 1
            ' First pass: a fixed block A1:K31 (r2 = 1+30, c2 = 1+10), which is 31 rows by 11
            ' columns.
            If ii = 1 Then
                r2 = r1 + 30
                c2 = c1 + 10

                With tmpWs
                    '读取第一行
                    dataRange = .Range(.Cells(1, 1), .Cells(r2, c2))
                End With
                ' The formula goes into the top-left cell and is pasted across the block, so each
                ' cell links to the same address in the source sheet.
                dataRange.Cells(1, 1).Formula = lnkStr & "!" & dataRange.Cells(1, 1).Address().Replace("$", "")
                dataRange.Cells(1, 1).Copy()
                dataRange.PasteSpecial(XlPasteType.xlPasteFormulas, XlPasteSpecialOperation.xlPasteSpecialOperationNone)
                ' Links to blank source cells evaluate to 0, so a block where every cell equals 0
                ' counts as empty and is cleared. The loop condition still forces a second pass.
                If GLB.xlApp.WorksheetFunction.CountIf(dataRange, 0) < dataRange.Cells.Count Then '非空的
                    usedFlag = True '第一行有数据，则继续
                End If
                If usedFlag = False Then dataRange.Clear()

            Else
                ' Later passes grow by 31 rows and 11 columns. From A1:K31, the next corner is r1
                ' = 32, c1 = 12, r2 = 62, c2 = 22.
                r1 = r2 + 1
                c1 = c2 + 1

                r2 = r1 + 30
                c2 = c1 + 10
                '仅读取一行或一列
                With tmpWs
                    '读取第一列
                    dataRange = .Range(.Cells(r1, 1), .Cells(r2, c2))
                End With
                ' This is the band below the kept block across all columns up to c2 (A32:V62 on
                ' pass two). It is linked and tested the same way.
                dataRange.Cells(1, 1).Formula = lnkStr & "!" & dataRange.Cells(1, 1).Address().Replace("$", "")
                dataRange.Cells(1, 1).Copy()
                dataRange.PasteSpecial(XlPasteType.xlPasteFormulas, XlPasteSpecialOperation.xlPasteSpecialOperationNone)
                If GLB.xlApp.WorksheetFunction.CountIf(dataRange, 0) < dataRange.Cells.Count Then '非空的
                    usedFlag = True '第一列有数据，则继续
                End If

                ' Next is the band to the right of the kept block, above r1 (L1:V31 on pass two);
                ' if either band holds a nonzero value, the loop goes on.
                With tmpWs
                    '读取第一行
                    dataRange = .Range(.Cells(1, c1), .Cells(r1 - 1, c2))
                End With
                dataRange.Cells(1, 1).Formula = lnkStr & "!" & dataRange.Cells(1, 1).Address().Replace("$", "")
                dataRange.Cells(1, 1).Copy()
                dataRange.PasteSpecial(XlPasteType.xlPasteFormulas, XlPasteSpecialOperation.xlPasteSpecialOperationNone)
                If GLB.xlApp.WorksheetFunction.CountIf(dataRange, 0) < dataRange.Cells.Count Then '非空的
                    usedFlag = True '第一行有数据，则继续
                End If
                ' When both new bands are all zero, they are cleared and r2 and c2 step back. For
                ' data only in A1:F20, the run ends with dataRange at A1:K31.
                If usedFlag = False Then
                    With tmpWs
                        '第一列
                        dataRange = .Range(.Cells(r1, 1), .Cells(r2, c2))
                        dataRange.Clear()
                        '第一行
                        dataRange = .Range(.Cells(1, c1), .Cells(r1 - 1, c2))
                        dataRange.Clear()
                    End With
                    r2 = r1 - 1 : c2 = c1 - 1
                    '没找到有数据的行。结束
                End If
            End If
        Loop Until usedFlag = False And ii > 1
        ' The returned range is read by the caller for the values-only and number-format steps.
        With tmpWs
            dataRange = .Range(.Cells(1, 1), .Cells(r2, c2))
        End With

        Return rtn
    End Function
    ''' <summary>
    ''' Next on page one needs at least one listed path, whether or not it is a valid Excel file.
    ''' </summary>
    Private Sub RefreshPage1()
        On Error Resume Next
        If Me.ListBox1.Items.Count <= 0 Then
            MyWizard1.EnableNext(False)
        Else
            MyWizard1.EnableNext(True)
        End If
    End Sub
    ''' <summary>
    ''' Next on page two needs at least one selected sheet name.
    ''' </summary>
    Private Sub RefreshPage2()
        On Error Resume Next
        If ListBox2.SelectedItems.Count < 1 Then
            MyWizard1.EnableNext(False)
        Else
            MyWizard1.EnableNext(True)
        End If
    End Sub
    ''' <summary>
    ''' In target-area mode, both address boxes must hold text; the addresses are checked only when
    ''' the run starts, by GetRangeByAddr. Whole-sheet mode is always ready.
    ''' </summary>
    Private Sub RefreshPage3()
        On Error Resume Next
        If rdAreaTarget.Checked = True Then
            If tbStart.Text.Length > 0 And tbEnd.Text.Length > 0 Then
                MyWizard1.EnableNext(True)
            Else
                MyWizard1.EnableNext(False)
            End If
        Else
            MyWizard1.EnableNext(True)
        End If
    End Sub

#Region "列表框拖动操作"
    ''' <summary>
    ''' Turns on dropping for the given list box and routes its drag events to the handlers below.
    ''' </summary>
    Public Sub EnableDragFile(ByVal lbox As System.Windows.Forms.ListBox)
        lbox.AllowDrop = True
        AddHandler lbox.DragEnter, AddressOf ListBox_DragEnter
        AddHandler lbox.DragOver, AddressOf ListBox_DragOver
        AddHandler lbox.DragDrop, AddressOf ListBox_DragDrop
    End Sub

    ''' <summary>
    ''' Any drag is accepted on entry; only file drops are acted on in DragDrop.
    ''' </summary>
    Private Sub ListBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub ListBox_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub ListBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        On Error Resume Next
        Dim obj As System.Windows.Forms.ListBox = sender
        ' Drops without file data are ignored, and the list and Next button stay unchanged.
        If e.Data.GetDataPresent(DataFormats.FileDrop, False) Then
            Dim fileNames() As String = e.Data.GetData(DataFormats.FileDrop)
            For Each fileName As String In fileNames
                ' Dropped paths already in the list are skipped; others are added with no type check.
                ' GetFileList later drops non-Excel and missing paths.
                If obj.Items.Contains(fileName) Then Continue For
                obj.Items.Add(fileName)
            Next
            RefreshPage1()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Context-menu actions on the sheet list: select all, select none, and invert, through the
    ''' shared list-box helper.
    ''' </summary>
    Private Sub 全选ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全选ToolStripMenuItem.Click
        VelnoMex.Utils.ControlHelper.ListBoxHelper.SelectAll(Me.ListBox2)
    End Sub
    Private Sub 全不选ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全不选ToolStripMenuItem.Click
        VelnoMex.Utils.ControlHelper.ListBoxHelper.UnSelectAll(Me.ListBox2)
    End Sub
    Private Sub 反选ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 反选ToolStripMenuItem.Click
        VelnoMex.Utils.ControlHelper.ListBoxHelper.SelectOppsite(Me.ListBox2)
    End Sub
End Class
