' Runs a four-page wizard that gathers Excel workbook paths, lets the user pick sheet names, a
' start and end cell address and an output cell, then fills a block of the output sheet with one
' header-plus-body slot for each file and sheet pair. Page 1 fills ListBox1 from a file dialog or
' by drag and drop. Leaving page 1 lists the sheet names of one workbook in ListBox2, or Button4
' lists the names from every workbook. Each page's Next button is switched by its own EnableNext
' check, which control change events run again. The last page calls DoOK2, which either writes
' INDIRECT and HYPERLINK formulas (DoByLink) or opens each workbook and copies the range
' (DoByExe).
Imports System.IO
Imports AddInGlobals
Imports Range = Microsoft.Office.Interop.Excel.Range
Imports Worksheet = Microsoft.Office.Interop.Excel.Worksheet
Imports Workbook = Microsoft.Office.Interop.Excel.Workbook
Imports XlReferenceStyle = Microsoft.Office.Interop.Excel.XlReferenceStyle
Imports XlCalculation = Microsoft.Office.Interop.Excel.XlCalculation


Namespace VelnoMex
''' <summary>
''' Declares no fields of its own, so each wizard step and the final extraction read their inputs
''' straight from the form's controls at the moment they run.
''' </summary>
Public Class ExtractFile_Form


    ''' <summary>
    ''' Sets up the wizard on page 1, seeds the range picker with the active cell, makes ListBox1 a
    ''' file drop target and gives ListBox2 a context menu for selecting sheet names.
    ''' </summary>
    Private Sub ExtractFile_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        '初始化向导页面
        MyWizard1.AddPanel(Me.Panel1, Me.Panel2, Me.Panel3, Me.Panel4, Nothing, Nothing, Nothing, Nothing)
        ' Titles are matched to the panels by position, so the fourth title belongs to Panel4, the
        ' output-range page.
        MyWizard1.AddTitle("Step 1", "Select Files", "Input File Path", "Output Range", Nothing, Nothing, Nothing, Nothing)
        MyWizard1.StepInto(1)

        '初始化选择范围控件
        Textbox_rng1.Init(AddInState._excelApp.ActiveCell)

        ' Dropped paths already in the list are skipped; others are added with no extension
        ' check, and getSelectFileList filters them later.
        EnableDragFile(Me.ListBox1)
        ' The menu's items select all, select none or invert the selection in ListBox2; their
        ' handlers are at the end of the class.
        Me.ListBox2.ContextMenuStrip = Me.ContextMenuStrip1

    End Sub

    '窗体显示
    Private Sub ExtractFile_Form_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown
        ' Page 1's Next stays disabled until ListBox1 holds at least one path.
        EnableNext()
    End Sub

    ''' <summary>
    ''' Only the sheets of the one workbook chosen by NPOIHelper.GetFirstExcelFile are listed here.
    ''' ListBox2 was just refilled with nothing selected, so EnableNext2 leaves Next disabled until
    ''' the user picks a sheet.
    ''' </summary>
    Private Sub MyWizard1_Page1_Next(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyWizard1.Page1_Next
        MyWizard1.StepNext(1) '步进到第二个项目
        '枚举所选文件中的sheet
        EnumerateSheetName(getSelectFileList())
        EnableNext2() '第二步控件的响应设置
    End Sub


    'Step 2
    '第二步触发点
    Private Sub MyWizard1_Page2_Next(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyWizard1.Page2_Next
        MyWizard1.StepNext(1) '步进到第三个项目
        EnableNext3()
    End Sub
    'Step 3
    Private Sub MyWizard1_Page3_Next(sender As Object, e As EventArgs) Handles MyWizard1.Page3_Next
        MyWizard1.StepNext(1)
        EnableNext4()
    End Sub

    'Step 4
    Private Sub MyWizard1_Page4_Next(sender As Object, e As EventArgs) Handles MyWizard1.Page4_Next
        '最后一步，执行提取操作
        DoOK2()
    End Sub

    '点击取消按钮，则关闭
    Private Sub MyWizard1_PageCancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyWizard1.PageCancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Adds the chosen files to ListBox1 and skips any path already listed. Items.Contains compares
    ''' strings case-sensitively, so the same file typed with different letter case is added twice.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' With On Error Resume Next, a failing statement is skipped and the method carries on; the
        ' other methods that use it behave the same way.
        On Error Resume Next ' 如果出现错误，代码不会中断，而是转到下一行运行。
        Dim ofd As New OpenFileDialog
        ofd.Title = "Select Excel Files(.xls or .xlsx)"
        ofd.Filter = "Excel Files(*.xls or *.xlsx)|*.xls;*.xlsx;*.xlsm"
        ofd.Multiselect = True
        If ofd.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim files() As String = ofd.FileNames
        If files Is Nothing Or files.Count <= 0 Then Exit Sub

        Dim intId As Integer = 0
        Dim strFileName As String
        For Each strFileName In files
            intId += 1
            If Me.ListBox1.Items.Contains(strFileName) Then
            Else
                Me.ListBox1.Items.Add(strFileName)
            End If
        Next

        ' Square brackets delimit the workbook name in Excel external references such as the ones
        ' DoByLink builds, so such paths only produce a warning, and they stay in the list.
        If isFilePathContainIllegeChar() Then
            MsgBox("Input File Path contain illege char '[]', Please make sure it is open only then go on!", MsgBoxStyle.Exclamation, Application.ProductName)
        End If

        EnableNext()

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.ListBox1.Items.Clear()
        EnableNext()
    End Sub

    ''' <summary>
    ''' The selected items are copied into an ArrayList first because removing entries from Items
    ''' while enumerating SelectedItems would change the collection during the loop.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        On Error Resume Next '如果出现错误，代码不会中断，而是转到下一行运行。继续执行以下对象
        Dim item As Object
        For Each item In New System.Collections.ArrayList(Me.ListBox1.SelectedItems)
            Me.ListBox1.Items.Remove(item.ToString)
        Next
        EnableNext()
    End Sub

    '检查输入路径是否包含非法字符
    Public Function isFilePathContainIllegeChar() As Boolean
        On Error Resume Next '如果出现错误，代码不会中断，而是转到下一行运行。继续执行以下对象
        Dim strFile As String
        Dim bRet As Boolean = False
        For Each strFile In Me.ListBox1.Items
            If Not ExcelHelper.IsExcelFile(strFile) Then Continue For
            If Not File.Exists(strFile) Then Continue For
            If strFile.IndexOf("[") >= 0 Or strFile.IndexOf("]") >= 0 Then
                bRet = True
            End If
        Next
        Return bRet

    End Function

    '选中的文件列表
    Private Function getSelectFileList() As List(Of String)
        On Error Resume Next '如果出现错误，代码不会中断，而是转到下一行运行。继续执行以下对象
        Dim lst As New List(Of String)
        Dim strFile As String
        For Each strFile In Me.ListBox1.Items
            If Not ExcelHelper.IsExcelFile(strFile) Then Continue For
            If Not File.Exists(strFile) Then Continue For
            lst.Add(strFile)
        Next
        Return lst
    End Function

    '枚举所有的Sheet
    Private Sub EnumerateSheetName(fpLst As List(Of String))

        On Error Resume Next '如果出现错误，代码不会中断，而是转到下一行运行。继续执行以下对象
        Me.lblStat.Text = "Dectect Files..."
        Me.ListBox2.Items.Clear()
        Me.Refresh()

        Dim file_path As String

        Dim strOnlyFileName As String = NPOIHelper.GetFirstExcelFile(fpLst)

        If strOnlyFileName = "" Then

            Me.lblStat.Text = "No Excel File(.xls or .xlsx) is Found!"
            Exit Sub
        Else

            file_path = ""
            ' file_path starts empty, and whatever value it holds after GetSheetList is appended
            ' to the status text.
            Dim sheetnames As List(Of String) = NPOIHelper.GetSheetList(strOnlyFileName, file_path)
            Dim strSheetName As String
            For Each strSheetName In sheetnames
                Me.ListBox2.Items.Add(strSheetName)
            Next
            Me.lblStat.Text = "Load Sheet of File " & System.IO.Path.GetFileName(strOnlyFileName) & " , total " & Me.ListBox2.Items.Count & " Sheet(s) is Found! (" & file_path
        End If
    End Sub

    '枚举所有文件的所有Sheet
    Private Sub EnumerateSheetName_all(fpLst As List(Of String))

        On Error Resume Next '如果出现错误，代码不会中断，而是转到下一行运行。

        If MsgBox("All the excel files selected will be enumerated. Wait Carefully. is that OK ?", MsgBoxStyle.YesNo, Application.ProductName) = DialogResult.No Then Return

        Me.lblStat.Text = "Enumerating All Workbook in Selected..."
        Me.ListBox2.Items.Clear()
        Me.Refresh()


        Dim dictSheetCount As New Dictionary(Of String, Integer)
        Dim intFileCount As Integer = 0
        Dim file_path As String
        Dim intProcess As Integer = 0
        file_path = ""
        Dim sheetnames As List(Of String)
        For Each filePath In fpLst

            intProcess += 1
            Me.lblStat.Text = "Loading Sheet of File " & intProcess & "/" & fpLst.Count

            ' Uses NPOIHelper.isAvailableExcelFile here, on top of the IsExcelFile filter that
            ' getSelectFileList already applied.
            If Not NPOIHelper.isAvailableExcelFile(filePath) Then Continue For
            If Not File.Exists(filePath) Then Continue For

            sheetnames = NPOIHelper.GetSheetList(filePath, file_path)

            intFileCount += 1
            For Each sheetName In sheetnames

                If dictSheetCount.ContainsKey(sheetName) Then
                    dictSheetCount(sheetName) += 1
                Else
                    dictSheetCount.Add(sheetName, 1)
                End If

            Next
        Next

        For Each skp As KeyValuePair(Of String, Integer) In dictSheetCount
            Me.ListBox2.Items.Add(skp.Key)
        Next

        If file_path <> "" Then
            Me.lblStat.Text = "Load " & dictSheetCount.Count & " Sheet(s) is Found! (" & file_path
        Else
            Me.lblStat.Text = "Load " & dictSheetCount.Count & " Sheet(s) from File(s) selected!"
        End If

    End Sub

    ''' <summary>
    ''' Replaces the single-file sheet list from page 1 with the union of sheet names from all
    ''' selected files.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        EnumerateSheetName_all(getSelectFileList())
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        EnableNext2()
    End Sub

    ''' <summary>
    ''' Scans by index and returns the selected names in the order they appear in ListBox2.
    ''' </summary>
    Private Function GetSelectionSheet() As List(Of String)
        On Error Resume Next '如果出现错误，代码不会中断，而是转到下一行运行。继续执行以下对象
        Dim lstSheetName As New List(Of String)
        Dim bSelect As Boolean
        For i As Integer = 0 To Me.ListBox2.Items.Count - 1
            bSelect = Me.ListBox2.GetSelected(i)
            If bSelect Then
                lstSheetName.Add(Me.ListBox2.Items(i).ToString)
            End If
        Next
        Return lstSheetName
    End Function

    ''' <summary>
    ''' Page 3's Next depends on both address boxes and the orientation radio buttons, so each of
    ''' these change handlers runs EnableNext3 again.
    ''' </summary>
    Private Sub tbEnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbEnd.TextChanged
        EnableNext3()
    End Sub
    Private Sub tbStart_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbStart.TextChanged
        EnableNext3()
    End Sub
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        EnableNext3()
    End Sub
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        EnableNext3()
    End Sub

    ''' <summary>
    ''' Page 4's Next depends only on the range picker returning a range.
    ''' </summary>
    Private Sub Textbox_rng1_RangeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Textbox_rng1.RangeChanged
        EnableNext4()
    End Sub

#Region "Do OK "

    ''' <summary>
    ''' When CheckBox1 is checked, formulas point at the source files and no workbook is opened;
    ''' otherwise each workbook is opened and its range is copied.
    ''' </summary>
    Public Sub DoOK2()
        On Error Resume Next '如果出现错误，代码不会中断，而是转到下一行运行。继续执行以下对象

        If Me.CheckBox1.Checked Then
            DoByLink()
        Else
            DoByExe()
        End If
    End Sub

    ''' <summary>
    ''' Lays out one slot for each file and sheet pair. For example, with start A1, end C4, two
    ''' files and two sheets, rowcnt is 4, colcnt is 3 and there are 4 slots. With RadioButton1 the
    ''' target is 16 rows by 4 columns: a one-column header beside a 4x3 body, with slot k starting
    ''' 4*k rows down. With RadioButton2 it is 5 rows by 12 columns: a one-row header above the
    ''' body, with slot k starting 3*k columns across.
    ''' </summary>
    Public Sub DoByLink()
        On Error Resume Next '如果出现错误，代码不会中断，而是转到下一行运行。继续执行以下对象

        Dim vList As List(Of String) = getSelectFileList()
        Dim selectedSheetName As List(Of String) = GetSelectionSheet()
        Dim vBool_KnowFuShuname As Boolean = Me.RadioButton1.Checked
        Dim vBool_FitCol As Boolean = Me.CheckBox2.Checked
        Dim strStart As String = Me.tbStart.Text.Trim
        Dim strEnd As String = Me.tbEnd.Text.Trim
        Dim rang_Output As Range = Me.Textbox_rng1.GetRange
        ' Only the top-left cell of the picked range is used as the anchor.
        rang_Output = rang_Output.Cells(1, 1)

        Dim rngTarget As Range = Nothing
        Dim rngHead As Range
        Dim rngBody As Range
        Dim strAddress As String
        ' The start and end addresses are resolved on the output worksheet here only to get the
        ' block's size and address text; no data is read from this range.
        Dim rng As Range = rang_Output.Worksheet.Range(rang_Output.Worksheet.Range(strStart), rang_Output.Worksheet.Range(strEnd))
        Dim rowcnt, colcnt As Integer

        If rng Is Nothing Then
            MsgBox("No select range...", MsgBoxStyle.OkOnly, Application.ProductName)
            Exit Sub
        End If

        ' Range(start, end) accepts the two corners in either order, so this check rejects a start
        ' cell that lies below or to the right of the end cell.
        If rang_Output.Worksheet.Range(strStart).Row > rang_Output.Worksheet.Range(strEnd).Row Or _
            rang_Output.Worksheet.Range(strStart).Column > rang_Output.Worksheet.Range(strEnd).Column Then
            MsgBox("Error Start or End of Range Select!", MsgBoxStyle.OkOnly, Application.ProductName)
            Exit Sub
        End If

        ' Gives the absolute A1-style text, for example "$A$1:$C$4", which is placed in the header
        ' formula.
        strAddress = rng.Address(, , XlReferenceStyle.xlA1)
        rowcnt = rng.Rows.Count
        colcnt = rng.Columns.Count
        Dim w1, c1 As Integer
        If vBool_KnowFuShuname Then
            w1 = rowcnt * vList.Count * selectedSheetName.Count
            c1 = colcnt + 1
        Else
            w1 = rowcnt + 1
            c1 = colcnt * vList.Count * selectedSheetName.Count
        End If
        rngTarget = CType(rang_Output.Cells(1, 1).Resize(w1, c1), Range)

        ' The block is activated and selected so it is visible while the form is minimized during
        ' the clear confirmation; answering No changes nothing.
        CType(rngTarget.Worksheet, Microsoft.Office.Interop.Excel._Worksheet).Activate()
        rngTarget.Select()
        Me.WindowState = FormWindowState.Minimized
        If MsgBox("It will Clear Exist Content in ", MsgBoxStyle.YesNo, Application.ProductName) = MsgBoxResult.No Then
            Me.WindowState = FormWindowState.Normal
            Exit Sub
        End If
        Me.WindowState = FormWindowState.Normal
        ' Merged cells are split before Clear, which removes both contents and formats from the
        ' whole block.
        rngTarget.UnMerge()
        rngTarget.Clear()

        Dim intIndex As Integer = 0

        ' Because errors resume at the next line, the statements after the loop that restore
        ' ScreenUpdating and DisplayAlerts still run when a step fails.
        AddInState._excelApp.ScreenUpdating = False
        AddInState._excelApp.DisplayAlerts = False
        AddInState._excelApp.Calculation = XlCalculation.xlCalculationAutomatic

        Me.Label7.Text = "Batch Do Extract Data for " & vList.Count & " File(s)..."

        Dim prf As String
        Dim filepath As String
        Dim ffoldername As String
        Dim wbname As String
        Dim oname As String
        Dim prf2 As String
        Dim formulaStr As String
        ' Slots follow file-major order. With files a and b and sheets S1 and S2, the slots are
        ' a/S1, a/S2, b/S1, b/S2, and a slot is written even if that file lacks that sheet.
        For Each filepath In vList
            If Not File.Exists(filepath) Then Continue For

            ' Only "[" is replaced with "{" in the file name, folder and sheet name; "]" is left
            ' as it is.
            ffoldername = Path.GetFileName(filepath).Replace("[", "{")
            prf = System.IO.Path.GetDirectoryName(filepath).Replace("[", "{")

            For Each wbname In selectedSheetName
                oname = System.IO.Path.GetFileName(filepath)
                prf2 = wbname
                wbname = wbname.Replace("[", "{")

                ' Starts the INDIRECT reference text; the start address without "$" signs is
                ' appended when the formula is written into the body.
                formulaStr = "=INDIRECT(""" & prf & "\[" & ffoldername & "]" & wbname & "["
                Dim pfs As String = filepath & "'!" & wbname & "["
                Dim refpathstr As String = "[" & oname & "]" & prf2
                ' The header shows "[file name]sheet name" as the link text, and the link target
                ' carries the full path and the source address.
                Dim refstr As String = "=HYPERLINK(""" & pfs & "," & strAddress & """, """ & refpathstr & """)"

                ' Vertical layout: the header is a column of rowcnt cells to the left of the body.
                ' Horizontal layout: the header is a row of colcnt cells above the body.
                If vBool_KnowFuShuname Then
                    Dim rh As Range = CType(rang_Output.Worksheet.Cells(rang_Output.Row + (rowcnt * intIndex), rang_Output.Column), Range)
                    rngHead = rh.Offset(0, 0)
                    rngBody = rh.Offset(0, 1)
                    rngBody = rngBody.Resize(rowcnt, colcnt)
                    rngHead = rngHead.Resize(rowcnt, 1)
                Else
                    Dim rh As Range = CType(rang_Output.Worksheet.Cells(rang_Output.Row, rang_Output.Column + (colcnt * intIndex)), Range)
                    rngHead = rh.Offset(0, 0)
                    rngBody = rh.Offset(1, 0)
                    rngBody = rngBody.Resize(rowcnt, colcnt)
                    rngHead = rngHead.Resize(1, colcnt)
                End If

                rngHead.Interior.ColorIndex = AddInState.HeaderColorIndex
                rngHead.Formula = refstr
                Call ExcelHelper.SetBorder(rngHead, True)
                Call ExcelHelper.SetBorder(rngBody, True)

                intIndex += 1

                Me.Label7.Text = "Do Extract Data from " & intIndex & "/" & (vList.Count * selectedSheetName.Count) & " File(s)..."

                ' Only the body's top-left cell receives the formula directly; the PasteSpecial
                ' call below pastes clipboard formulas over the whole body.
                rngBody.Cells(1, 1).Formula = formulaStr & "," & strStart.Replace("$", "")

                rngBody.Cells(1, 1).Select()
                rngBody.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteFormulas, Microsoft.Office.Interop.Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)
                If Me.ckNumUseKJ.Checked Then
                    ' Shows a thousands separator and up to two decimal places, padded so the
                    ' decimal points line up.
                    rngBody.NumberFormatLocal = "#,##0.??"
                End If
            Next

        Next

        ' AutoFit works on entire rows and columns, so cells outside the block that share them are
        ' resized too.
        If vBool_FitCol Then
            With rngTarget
                .Select()
                .EntireRow.AutoFit()
                .EntireColumn.AutoFit()
            End With

        End If
        AddInState._excelApp.ScreenUpdating = True
        AddInState._excelApp.DisplayAlerts = True
        ' Clears Excel's copy marquee left over from the paste.
        AddInState._excelApp.CutCopyMode = 0
        Me.Label7.Text = "Extract File OK!"

        MsgBox("OK,Done!", MsgBoxStyle.OkOnly, Application.ProductName)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens each workbook in the running Excel instance and visits its worksheets. It keeps only
    ''' sheets whose exact name is in the selection, so an absent sheet takes no slot. The cleared
    ''' block is still sized for every file and sheet pair.
    ''' </summary>
    Public Sub DoByExe()
        On Error Resume Next '如果出现错误，代码不会中断，而是转到下一行运行。继续执行以下对象

        Dim vList As List(Of String) = getSelectFileList()
        Dim selectedSheetName As List(Of String) = GetSelectionSheet()
        Dim vBool_KnowFuShuname As Boolean = Me.RadioButton1.Checked
        Dim vBool_FitCol As Boolean = Me.CheckBox2.Checked
        Dim strStart As String = Me.tbStart.Text.Trim
        Dim strEnd As String = Me.tbEnd.Text.Trim
        Dim rang_Output As Range = CType(Me.Textbox_rng1.GetRange.Cells(1, 1), Range)

        Dim wb As Workbook = Nothing
        Dim ws As Worksheet = Nothing
        Dim rngTarget As Range = Nothing
        Dim rngHead As Range
        Dim rngBody As Range
        ' At this point rng is resolved on the output sheet only for its dimensions; later it is
        ' reassigned to the same addresses on each source sheet.
        Dim rng As Range = rang_Output.Worksheet.Range(rang_Output.Worksheet.Range(strStart), rang_Output.Worksheet.Range(strEnd))
        Dim rowcnt, colcnt As Integer

        If rng Is Nothing Then
            MsgBox("No select range...", MsgBoxStyle.OkOnly, Application.ProductName)
            Exit Sub
        End If

        If rang_Output.Worksheet.Range(strStart).Row > rang_Output.Worksheet.Range(strEnd).Row Or _
            rang_Output.Worksheet.Range(strStart).Column > rang_Output.Worksheet.Range(strEnd).Column Then
            MsgBox("Error Start or End of Range Select!", MsgBoxStyle.OkOnly, Application.ProductName)
            Exit Sub
        End If

        rowcnt = rng.Rows.Count
        colcnt = rng.Columns.Count

        Dim w1, c1 As Integer
        If vBool_KnowFuShuname Then
            w1 = rowcnt * vList.Count * selectedSheetName.Count
            c1 = colcnt + 1
        Else
            w1 = rowcnt + 1
            c1 = colcnt * vList.Count * selectedSheetName.Count
        End If
        rngTarget = CType(rang_Output.Cells(1, 1).Resize(w1, c1), Range)

        CType(rngTarget.Worksheet, Microsoft.Office.Interop.Excel._Worksheet).Activate()
        rngTarget.Select()
        Me.WindowState = FormWindowState.Minimized
        If MsgBox("It will Clear Exist Content in ", MsgBoxStyle.YesNo, Application.ProductName) = MsgBoxResult.No Then
            Me.WindowState = FormWindowState.Normal
            Exit Sub
        End If
        Me.WindowState = FormWindowState.Normal
        rngTarget.UnMerge()
        rngTarget.Clear()

        Dim intIndex As Integer = 0

        AddInState._excelApp.ScreenUpdating = False
        AddInState._excelApp.DisplayAlerts = False
        AddInState._excelApp.Calculation = XlCalculation.xlCalculationAutomatic

        Me.Label7.Text = "Batch Do Extract Data for " & vList.Count & " File(s)..."

        Dim ffoldername As String
        Dim wbname As String
        Dim oname As String
        Dim prf, prf2 As String
        Dim refstr_a As String
        For Each filepath In vList
            If Not File.Exists(filepath) Then Continue For
            ' DisplayAlerts is already off, so Excel does not show its prompts while each file
            ' opens.
            wb = AddInState._excelApp.Workbooks.Open(filepath)
            If wb Is Nothing Then Continue For
            For Each ws In wb.Worksheets
                If Not selectedSheetName.Contains(ws.Name) Then Continue For
                If wb Is Nothing Then Continue For
                If ws Is Nothing Then Continue For

                oname = System.IO.Path.GetFileName(filepath)
                prf2 = ws.Name
                ffoldername = System.IO.Path.GetFileName(filepath).Replace("[", "{")
                prf = System.IO.Path.GetDirectoryName(filepath).Replace("[", "{")
                wbname = ws.Name.Replace("[", "{")

                Dim formulaStr As String = "=INDIRECT(""" & prf & "\[" & ffoldername & "]" & wbname & "["
                Dim pfs As String = filepath & "'!" & wbname & "["
                refstr_a = "[" & oname & "]" & prf2
                ' Unlike DoByLink, the link target here holds only the path and sheet text,
                ' without the range address.
                Dim refstr As String = "=HYPERLINK(""" & pfs & """, """ & refstr_a & """)"


                If vBool_KnowFuShuname Then
                    Dim rh As Range = CType(rang_Output.Worksheet.Cells(rang_Output.Row + (rowcnt * intIndex), rang_Output.Column), Range)
                    rngHead = rh.Offset(0, 0).Resize(rowcnt, 1)
                    rngBody = rh.Offset(0, 1).Resize(rowcnt, colcnt)
                Else
                    Dim rh As Range = CType(rang_Output.Worksheet.Cells(rang_Output.Row, rang_Output.Column + (colcnt * intIndex)), Range)
                    rngHead = rh.Offset(0, 0).Resize(1, colcnt)
                    rngBody = rh.Offset(1, 0).Resize(rowcnt, colcnt)
                End If

                rngHead.Interior.ColorIndex = AddInState.HeaderColorIndex
                rngHead.Formula = refstr
                ' The body border is set after the paste because xlPasteAll brings over the source
                ' formats, which would replace a border set earlier.
                Call ExcelHelper.SetBorder(rngHead, True)

                intIndex += 1

                Me.Label7.Text = "Do Extract Data from " & intIndex & "/" & (vList.Count * selectedSheetName.Count) & " File(s)..."

                ' Resolves the same start and end addresses on the source worksheet, then copies
                ' values, formulas and formats into the body through the clipboard.
                rng = ws.Range(ws.Range(strStart), ws.Range(strEnd))
                If rng Is Nothing Then Continue For
                rng.Copy()
                rngBody.PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAll, Microsoft.Office.Interop.Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)
                Call ExcelHelper.SetBorder(rngBody, True)
                If Me.ckNumUseKJ.Checked Then
                    rngBody.NumberFormatLocal = "#,##0.??"
                End If
            Next
            ' Closes without saving before the next file is opened.
            wb.Close(False)
            wb = Nothing
        Next

        If vBool_FitCol Then
            With rngTarget
                .Select()
                .EntireRow.AutoFit()
                .EntireColumn.AutoFit()

            End With

        End If
        AddInState._excelApp.ScreenUpdating = True
        AddInState._excelApp.DisplayAlerts = True
        AddInState._excelApp.CutCopyMode = 0
        Me.Label7.Text = "Extract File OK!"

        MsgBox("OK,Done!", MsgBoxStyle.OkOnly, Application.ProductName)
        Me.Close()
    End Sub

#End Region


#Region "Event For Enable Next"

    ''' <summary>
    ''' Counts every entry, even paths that getSelectFileList will later drop.
    ''' </summary>
    Private Sub EnableNext()
        On Error Resume Next '如果出现错误，代码不会中断，而是转到下一行运行。
        If Me.ListBox1.Items.Count <= 0 Then
            Me.MyWizard1.EnableNext(False)
        Else
            Me.MyWizard1.EnableNext(True)
        End If
    End Sub

    ''' <summary>
    ''' At least one sheet must be selected in ListBox2.
    ''' </summary>
    Private Sub EnableNext2()
        On Error Resume Next '如果出现错误，代码不会中断，而是转到下一行运行。继续执行以下对象

        If Me.ListBox2.SelectedItems.Count < 1 Then
            Me.MyWizard1.EnableNext(False)
        Else
            Me.MyWizard1.EnableNext(True)
        End If
    End Sub

    ''' <summary>
    ''' Only checks that both addresses are non-empty and that an orientation is chosen. Whether the
    ''' addresses are valid is checked only when the extraction runs.
    ''' </summary>
    Private Sub EnableNext3()

        On Error Resume Next '如果出现错误，代码不会中断，而是转到下一行运行。继续执行以下对象
        If Me.tbStart.Text.Length > 0 And Me.tbEnd.Text.Length > 0 And _
            (Me.RadioButton1.Checked Or Me.RadioButton2.Checked) Then
            Me.MyWizard1.EnableNext(True)
        Else
            Me.MyWizard1.EnableNext(False)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Enables Finish whenever the range picker returns a range.
    ''' </summary>
    Private Sub EnableNext4()
        On Error Resume Next '如果出现错误，代码不会中断，而是转到下一行运行。继续执行以下对象
        If Me.Textbox_rng1.GetRange IsNot Nothing Then
            Me.MyWizard1.EnableNext(True)
        Else
            Me.MyWizard1.EnableNext(False)
        End If
    End Sub

#End Region

#Region "Drag Drop File into ListBox"

    ''' <summary>
    ''' Works on any list box passed in; Load passes ListBox1.
    ''' </summary>
    Public Sub EnableDragFile(ByVal lbox As ListBox)
        lbox.AllowDrop = True
        AddHandler lbox.DragEnter, AddressOf listBox1_DragEnter
        AddHandler lbox.DragOver, AddressOf listBox1_DragOver
        AddHandler lbox.DragDrop, AddressOf listBox1_DragDrop
    End Sub

    Private Sub listBox1_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Every drag type is accepted on entry; the drop handler then ignores data that is not a
        ' file list.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub listBox1_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        e.Effect = DragDropEffects.All
    End Sub

    ''' <summary>
    ''' Adds each dropped path not already listed and then updates page 1's Next button.
    ''' </summary>
    Private Sub listBox1_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        On Error Resume Next '如果出现错误，代码不会中断，而是转到下一行运行。
        Dim lbox As ListBox = CType(sender, ListBox)
        If e.Data.GetDataPresent(DataFormats.FileDrop, False) Then
            Dim meo() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
            Dim ss As String
            For Each ss In meo
                If lbox.Items.Contains(ss) Then Continue For
                lbox.Items.Add(ss)
            Next
            EnableNext()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The three context menu handlers select all, select none or invert the selection in ListBox2
    ''' through ControlHelper.ListBoxHelper.
    ''' </summary>
    Private Sub 全选ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 全选ToolStripMenuItem.Click
        ControlHelper.ListBoxHelper.SelectAll(Me.ListBox2)
    End Sub

    Private Sub 全不选ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 全不选ToolStripMenuItem.Click
        ControlHelper.ListBoxHelper.UnSelectAll(Me.ListBox2)
    End Sub

    Private Sub 反选ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 反选ToolStripMenuItem.Click
        ControlHelper.ListBoxHelper.SelectOppsite(Me.ListBox2)
    End Sub


End Class
End Namespace
