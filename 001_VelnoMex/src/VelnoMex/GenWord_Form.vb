' Fills the bookmarks of a Word template with cell text from an open Excel workbook and saves the
' result as a new .docx in a chosen folder. The user picks a workbook, a template and an output
' folder. The grid pairs each visible sheet name with an alias, either from a saved mapping or
' generated. Generate copies the grid into a WordSheetNameItem and passes it to DoGenWord.
' DoGenWord opens the template in its own Word instance and has SheetRangeResolver turn each
' "BM4T" bookmark name into an Excel range. Link labels also let the user add or delete bookmarks
' in a template and open sample files.
#Region "Imports"

Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Text.RegularExpressions
Imports MyExcelHelper
Imports AddInGlobals
Imports Dialogs

#End Region

Namespace VelnoMex
''' <summary>
''' All workbook lookups go through AddInState._excelApp.Workbooks, matched by name. DataGridView1
''' is the working copy of the sheet-to-alias mapping: column 0 holds the real sheet name and column
''' 1 holds the alias.
''' </summary>
Public Class GenWord_Form

#Region "内部类"

    ''' <summary>
    ''' Turns a bookmark name of the form "BM4T&lt;sheet&gt;_&lt;range&gt;_&lt;suffix&gt;" into an
    ''' Excel range. Each DoGenWord run creates a new instance, so the sheet-name cache lives for
    ''' one generation only.
    ''' </summary>
    Private Class SheetRangeResolver
        Private myEXWB As Excel.Workbook = Nothing
        ''' <summary>
        ''' Maps the sheet part of a bookmark name to the worksheet name it resolved to, so later
        ''' bookmarks skip the existence check and the alias search.
        ''' </summary>
        Dim dicSheetName As New Dictionary(Of String, String)
        ''' <summary>
        ''' 接收要处理的Excel对象
        ''' </summary>
        ''' <param name="Wb"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal Wb As Excel.Workbook)
            On Error Resume Next
            myEXWB = Wb
            dicSheetName.Clear()
        End Sub
        ''' <summary>
        ''' 从书签名称中获取对应的表名,失败返回Nothing,获取不到返回空串
        ''' </summary>
        ''' <param name="bookMarkName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ResolveRange(ByVal bookMarkName As String, ByVal config As WordSheetNameItem) As Excel.Range
            On Error Resume Next
            '从Bookmark名称中获取Sheet名和Range名称
            If bookMarkName = "" Then Return Nothing
            ' The prefix must start the name. Only bookmarks beginning with "BM4T" are parsed;
            ' getBookmarkCount and deleteAllBookmark use the same test.
            If bookMarkName.IndexOf("BM4T") <> 0 Then Return Nothing '不符合约定
            Dim str As String = bookMarkName.Substring(4)
            ' The last underscore separates the trailing suffix, which is discarded. In
            ' "BM4TSheet1_A1_1" the text after the prefix is "Sheet1_A1_1" and it is cut to
            ' "Sheet1_A1".
            Dim sumIndex = str.LastIndexOf("_") '结尾的"_"
            If sumIndex < 0 Then Return Nothing '书名号没查到
            '截取后面那段
            str = str.Substring(0, sumIndex)
            ' The second split also uses the last underscore, so sheet names may contain
            ' underscores but range names may not. "My_Sheet_C3" gives sheet "My_Sheet" and range
            ' "C3".
            Dim index = str.LastIndexOf("_") '结尾的"_"
            If index < 0 Then Return Nothing '书名号没查到
            Dim WsName = str.Substring(0, index)
            Dim RangeName = str.Substring(index + 1)
            ' An empty sheet part, as in "BM4T_B2_x", resolves against the first worksheet, so
            ' here that gives B2 of sheet 1.
            If WsName.Trim = "" Then
                '获取第一个
                Dim ws As Excel.Worksheet = myEXWB.Worksheets(1)
                Return ws.Range(RangeName)
            Else
                '从字典对象中获取
                If dicSheetName.ContainsKey(WsName) Then
                    Dim sheetName As String = dicSheetName(WsName)
                    Dim ws As Excel.Worksheet = myEXWB.Worksheets(sheetName)
                    Return ws.Range(RangeName)
                Else
                    '获取工作表
                    If ExcelHelper.IsExistWsName(myEXWB, WsName) Then
                        '存在
                        Dim sheetName As String = WsName
                        '添加到字典中
                        dicSheetName.Add(WsName, sheetName)
                        Dim ws As Excel.Worksheet = myEXWB.Worksheets(sheetName)
                        Return ws.Range(RangeName)
                    Else
                        '不存在,从Dictionary中获取
                        Dim sheetName As String = GetWsName_FromWordSheetNameItem(WsName, config)
                        If sheetName <> "" Then
                            '添加到字典中
                            dicSheetName.Add(WsName, sheetName)
                            Dim ws As Excel.Worksheet = myEXWB.Worksheets(sheetName)
                            Return ws.Range(RangeName)
                        End If
                    End If
                End If
            End If
            ' Reached when no alias matches. With On Error Resume Next, a sheet or range lookup
            ' that raises an error also ends here.
            Return Nothing
        End Function
        ''' <summary>
        ''' 根据DIc中的value值查找Key(如:A表:XX),value可能有多个
        ''' </summary>
        ''' <param name="value"></param>
        ''' <param name="config"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetWsName_FromWordSheetNameItem(ByVal value As String, ByVal config As WordSheetNameItem) As String
            On Error Resume Next
            ' Several sheets may share an alias; the first entry in the map's enumeration order
            ' wins. An empty string tells ResolveRange that nothing matched.
            For Each item In config.SheetNameMap
                If item.Value = value Then
                    Return item.Key
                End If
            Next
            Return ""
        End Function

    End Class

#End Region

    Private Sub GenWord_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' Each Load helper here pairs with the Save helper called for the same control in
        ' Button1_Click or btnPath_Click.
        LoadTextboxValue(tbPath, Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))

        ComboBox1.Items.Clear()
        ComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        ControlHelper.ComboBoxHelper.SetComboBoxUI(ComboBox1)
        ' One entry is added per open workbook, by name; GenerateWord and the grid loaders later
        ' find the workbook again by this name.
        For Each wb As Excel.Workbook In AddInState._excelApp.Workbooks
            ComboBox1.Items.Add(wb.Name)
        Next
        ' With DropDownList style, setting Text selects the matching item, which raises
        ' ComboBox1_SelectedIndexChanged and fills the grid for the active workbook.
        ComboBox1.Text = AddInState._excelApp.ActiveWorkbook.Name

        LoadCheckBoxValue(ckDelBlank, True)
        LoadCheckBoxValue(ckDelBookmark, True)
        LoadCheckBoxValue(ckOffset, False)
        LoadNumbericValue(NBRow, 0)
        LoadNumbericValue(NBCol, 0)
        ' Panel1 visibility is synced to the restored checkbox state, since the load calls above
        ' may not raise CheckedChanged.
        changeOffsetStatus()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        '保存
        SaveCheckBoxValue(ckDelBlank)
        ' Settings are stored before the input checks, so they persist even when generation is
        ' aborted.
        SaveCheckBoxValue(ckDelBookmark)
        SaveCheckBoxValue(ckOffset)
        SaveNumbericValue(NBRow)
        SaveNumbericValue(NBCol)

        '生成
        If TextBoxWord.Text.Trim = "" Then
            MsgBox("请选择Word文件")
            Exit Sub
        End If

        If tbPath.Text.Trim = "" Then
            MsgBox("请选择生成路径")
            Exit Sub
        End If

        ' Generation runs synchronously on the UI thread. Disabling both buttons blocks a second
        ' start or closing the form until it finishes.
        Button1.Enabled = False
        Button2.Enabled = False
        GenerateWord()
        Button1.Enabled = True
        Button2.Enabled = True
    End Sub

    ''' <summary>
    ''' 开始执行生成(串行)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GenerateWord()
        On Error Resume Next
        '验证数据合理性
        Dim outpath As String = tbPath.Text.Trim

        Dim config As WordSheetNameItem '获取Sheet对应设置(只能有一个)
        '添加
        Dim sheetName As String = TextBoxWord.Text.Trim
        Dim WBName As String = ComboBox1.Text.Trim

        Dim myEXWB As Excel.Workbook = Nothing
        For Each wb As Excel.Workbook In AddInState._excelApp.Workbooks
            If wb.Name = WBName Then
                myEXWB = wb
                Exit For
            End If
        Next


        If myEXWB Is Nothing Then
            MsgBox("当前Excel不存在！")
            Exit Sub
        End If

        If Not System.IO.Directory.Exists(outpath) Then
            System.IO.Directory.CreateDirectory(outpath)
        End If
        '添加数据
        DataGridView1.EndEdit()
        config = New WordSheetNameItem
        ' Each row becomes one key/value pair: the sheet name as key, the alias as value.
        ' ResolveRange searches the values when a bookmark names an alias.
        For i As Integer = 0 To DataGridView1.Rows.Count - 1
            Dim Key As String = DataGridView1.Rows(i).Cells(0).Value.ToString
            Dim value As String = DataGridView1.Rows(i).Cells(1).Value.ToString
            config.SheetNameMap.Add(Key, value)
        Next

        DoGenWord(sheetName, myEXWB, config, outpath)
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        On Error Resume Next

        Dim ls As New List(Of WordSheetNameItem)
        WordSheetNameConfiger.ReadConfig(ls)

        ' With no saved mapping, default aliases are generated. Otherwise the first saved mapping
        ' supplies aliases for the newly selected workbook.
        If ls.Count <= 0 Then
            ToolStripButton4_Click(sender, EventArgs.Empty)
        Else
            DataGridView1.EndEdit()

            '加载VSTO中所有的Sheet名称
            On Error Resume Next
            '获取当前Excel
            Dim WBName As String = ComboBox1.Text.Trim
            Dim myEXWB As Excel.Workbook = Nothing
            For Each wb As Excel.Workbook In AddInState._excelApp.Workbooks
                If wb.Name = WBName Then
                    myEXWB = wb
                    Exit For
                End If
            Next

            If myEXWB Is Nothing Then
                MsgBox("当前Excel不存在！")
                Exit Sub
            End If

            DataGridView1.Rows.Clear()
            '获取第一个config
            Dim config As WordSheetNameItem = ls.Item(0)
            '遍历所有Sheet
            For Each ws As Excel.Worksheet In myEXWB.Worksheets
                ' Hidden sheets get no row, so they take no alias from this grid. Visible sheets
                ' missing from the mapping get an empty alias.
                If ws.Visible = Excel.XlSheetVisibility.xlSheetVisible Then
                    Dim index As Integer = DataGridView1.Rows.Add
                    DataGridView1.Rows.Item(index).Cells(0).Value = ws.Name
                    Dim val As String = ""
                    If config.SheetNameMap.ContainsKey(ws.Name) Then
                        val = config.SheetNameMap(ws.Name)
                    End If
                    DataGridView1.Rows.Item(index).Cells(1).Value = val
                End If
            Next
            DataGridView1.EndEdit()
        End If


    End Sub

    Private Sub btnPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPath.Click
        On Error Resume Next
        Dim FBD As New FolderBrowserDialog
        FBD.Description = "请选择一个生成文件目录 : "
        FBD.RootFolder = tbPath.Text
        '选择
        If FBD.ShowDialog() = DialogResult.OK Then
            tbPath.Text = FBD.SelectedPath
            ' The path is stored only when a folder is actually chosen; cancelling keeps the
            ' previous value.
            SaveTextboxValue(tbPath)
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        On Error Resume Next
        Dim OFD As New OpenFileDialog
        OFD.Title = "请选择Word文件"
        OFD.Filter = "Doc (*.doc)|*.doc|Docx (*.docx)|*.docx"
        OFD.Multiselect = False

        If OFD.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ' Only the path is recorded here; the template is opened later by DoGenWord.
        Me.TextBoxWord.Text = OFD.FileName
        Return
    End Sub

    ''' <summary>
    ''' 显示状态
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <remarks></remarks>
    Private Sub ShowStatus(ByVal msg As String)
        On Error Resume Next
        Me.lblStat.Text = msg
        ' Refresh repaints the status strip at once, so progress shows during the synchronous
        ' bookmark loop, which gives no chance to repaint.
        Me.StatusStrip1.Refresh()
    End Sub
    ''' <summary>
    ''' 添加范例
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        On Error Resume Next
        Dim OFD As New OpenFileDialog
        OFD.Title = "请选择Word文件"
        OFD.Filter = "Doc (*.doc)|*.doc|Docx (*.docx)|*.docx"
        OFD.Multiselect = False

        If OFD.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        Dim fp As String = OFD.FileName
        If Not IO.File.Exists(fp) Then
            Exit Sub
        End If
        ' The confirmation matters because the chosen file itself is edited and saved in place,
        ' not a copy.
        If MsgBox("此操作会更改源文件[" & Path.GetFileName(fp) & "]是否继续？", MsgBoxStyle.YesNo) = DialogResult.No Then
            Exit Sub
        End If

        ' A separate Word instance is created for this edit and quit on every exit path below.
        Dim myWordApp As New Word.Application
        Dim doc As Word.Document = Nothing
        doc = myWordApp.Documents.Open(fp, ReadOnly:=False)

        If doc Is Nothing Then
            myWordApp.Quit()
            myWordApp = Nothing
            ShowStatus("文档打开失败!!!!")
            Exit Sub
        End If

        '打开窗口
        Dim bookmarkForm As New AddBookmarks_Form
        bookmarkForm.myDoc = doc
        ' Cancel closes the document without saving. Any other result saves the bookmarks added in
        ' AddBookmarks_Form.
        If bookmarkForm.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            ShowStatus("取消保存!")
            doc.Close(False)
            doc = Nothing
            myWordApp.Quit()
            myWordApp = Nothing
            Exit Sub
        End If

        doc.Save()
        doc.Close(True)
        doc = Nothing
        myWordApp.Quit()
        myWordApp = Nothing
    End Sub

    ''' <summary>
    ''' 删除书签范例
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        On Error Resume Next
        Dim OFD As New OpenFileDialog
        OFD.Title = "请选择Word文件"
        OFD.Filter = "Doc (*.doc)|*.doc|Docx (*.docx)|*.docx"
        OFD.Multiselect = False

        If OFD.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        Dim fp As String = OFD.FileName
        If Not IO.File.Exists(fp) Then
            Exit Sub
        End If
        If MsgBox("此操作会更改源文件[" & Path.GetFileName(fp) & "]是否继续？", MsgBoxStyle.YesNo) = DialogResult.No Then
            Exit Sub
        End If

        Dim myWordApp As New Word.Application
        Dim doc As Word.Document = Nothing
        doc = myWordApp.Documents.Open(fp, ReadOnly:=False)

        If doc Is Nothing Then
            myWordApp.Quit()
            myWordApp = Nothing
            ShowStatus("文档打开失败!!!!")
            Exit Sub
        End If

        '打开窗口
        Dim bookmarkForm As New DelBookmarks_Form
        bookmarkForm.myDoc = doc
        ' Same flow as the add-bookmark link, but DelBookmarks_Form edits the document; only a
        ' non-Cancel result saves it.
        If bookmarkForm.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            ShowStatus("取消删除!")
            doc.Close(False)
            doc = Nothing
            myWordApp.Quit()
            myWordApp = Nothing
            Exit Sub
        End If

        doc.Save()
        doc.Close(True)
        doc = Nothing
        myWordApp.Quit()
        myWordApp = Nothing
    End Sub

    Private Sub DoGenWord(ByVal filePath As String, ByVal WB As Excel.Workbook, ByVal config As WordSheetNameItem, ByVal savePath As String)
        On Error Resume Next
        ShowStatus("开始生成...")
        '读取配置
        Dim delBlack As Boolean = ckDelBlank.Checked '是否删除前后空白
        Dim offset As Boolean = ckOffset.Checked '是否有偏移
        Dim delBookmark As Boolean = ckDelBookmark.Checked '结束后是否删除书签
        Dim cols As Integer
        Dim rows As Integer = CInt(NBRow.Value)
        cols = CInt(NBCol.Value)
        ' When the offset box is off, the row and column shifts are forced to zero, so values left
        ' in NBRow and NBCol have no effect.
        If Not offset Then
            '没有偏移
            rows = 0
            cols = 0
        End If
        '生成一个当前Word
        Dim oldWordApp As New Word.ApplicationClass
        Dim wdDoc As Word.Document = Nothing
        ' The template is opened writable because it may be saved below when bookmarks are added.
        ' The filled result is only written through SaveAs to the output folder.
        wdDoc = oldWordApp.Documents.Open(filePath, ReadOnly:=False)
        If wdDoc Is Nothing Then
            oldWordApp.Quit()
            oldWordApp = Nothing
            ShowStatus("文档打开失败!!!!")
            Exit Sub
        End If
        '打开文档并判断是否包含书签
        Dim bmCount As Integer = getBookmarkCount(wdDoc)
        ' A template with no "BM4T" bookmarks opens AddBookmarks_Form first. Confirming saves
        ' those bookmarks into the template file itself, then the count is taken again for the
        ' progress display.
        If bmCount <= 0 Then
            '没有
            Dim bookmarkForm As New AddBookmarks_Form
            bookmarkForm.myDoc = wdDoc
            If bookmarkForm.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                ShowStatus("取消保存!")
                wdDoc.Close(False)
                wdDoc = Nothing
                oldWordApp.Quit()
                oldWordApp = Nothing
                Exit Sub
            End If
            wdDoc.Save()
            '再次获取书签
            bmCount = getBookmarkCount(wdDoc)
        End If
        '定义生成文件数
        Dim setCount As Integer = 0, errorCount As Integer = 0
        Dim seq As Long
        ' seq is always 1. A template "C:\t\Report.docx" with savePath "D:\out" is therefore
        ' written as "D:\out\Report_1.docx".
        seq += 1
        Dim bkHelper As New SheetRangeResolver(WB)
        Dim wordIndex As Integer = 0 '遍历计数
        '遍历Bookmark
        ' Filling a bookmark's text deletes the bookmark, so the walk goes from the last one down.
        For i As Integer = wdDoc.Bookmarks.Count To 1 Step -1
            Dim bkp As Word.Bookmark = wdDoc.Bookmarks.Item(i)
            '遍历
            If bkp.Name.IndexOf("BM4T") = 0 Then
                '获取Excel中的Range
                Dim r As Excel.Range = bkHelper.ResolveRange(bkp.Name, config)
                ' wordIndex counts only "BM4T" bookmarks, matching the bmCount total from
                ' getBookmarkCount, so progress reads as n of total.
                wordIndex += 1
                If r IsNot Nothing Then
                    ShowStatus("处理" & wordIndex & "/" & bmCount & " 个")
                    '有效的
                    If offset Then
                        '有偏移
                        r = r.Offset(rows, cols)
                    End If
                    '修改Bookmark的内容
                    Dim v As String = r.Text
                    If delBlack Then
                        If v IsNot Nothing Then
                            v = v.Trim
                        End If
                    End If
                    ' Replacing the bookmark's text removes the bookmark. This is why the loop
                    ' runs backwards and why later indexes stay valid.
                    bkp.Range.Text = v
                    setCount += 1
                Else
                    '合法但不存在的bookmark
                    ShowStatus("处理" & wordIndex & "/" & bmCount & "失败:" & bkp.Name)
                    errorCount += 1
                End If
            End If
        Next
        '删除所有书签
        deleteAllBookmark(wdDoc)
        ' Clearing first makes the check below reflect only the save, close and quit steps.
        ' Earlier errors skipped by On Error Resume Next are ignored.
        Err.Clear()
        wdDoc.SaveAs(Path.Combine(savePath, GetNakeFileName(filePath) & "_" & seq & ".docx"))
        ' The document is closed without saving, so the filled content goes only to the SaveAs
        ' copy.
        wdDoc.Close(False)
        wdDoc = Nothing
        oldWordApp.Quit()
        oldWordApp = Nothing
        If Err.Number <> 0 Then
            MsgBox("保存Word失败:" & Err.Description)
            Exit Sub
        End If
        ShowStatus("操作完毕!")
        Interaction.MsgBox("生成Word " & setCount & "个成功,失败:" & errorCount & " 个", MsgBoxStyle.OkOnly, "处理结果")
        Return
    End Sub
    ''' <summary>
    ''' 获取所有书签的个数
    ''' </summary>
    ''' <param name="doc"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getBookmarkCount(ByVal doc As Word.Document) As Integer
        On Error Resume Next
        Dim c As Integer = 0
        For Each bm As Word.Bookmark In doc.Bookmarks
            ' Only names starting with "BM4T" count. Other bookmarks in the document are ignored
            ' both here and in generation.
            If bm.Name.IndexOf("BM4T") = 0 Then
                c += 1
            End If
        Next
        Return c
    End Function
    ''' <summary>
    ''' 删除文档中的所有书签
    ''' </summary>
    ''' <param name="doc"></param>
    ''' <remarks></remarks>
    Private Function deleteAllBookmark(ByVal doc As Word.Document) As Integer
        On Error Resume Next
        Dim c As Integer = 0
        ' Deletes only "BM4T" bookmarks, walking backwards so each removal does not shift the
        ' indexes still to visit. Bookmark.Delete keeps the text the bookmark enclosed.
        For i As Integer = doc.Bookmarks.Count To 1 Step -1
            Dim bm As Word.Bookmark = doc.Bookmarks.Item(i)
            If bm.Name.IndexOf("BM4T") = 0 Then
                c += 1
                bm.Delete()
            End If
        Next
        Return c
    End Function
    ''' <summary>
    ''' 获取一个无扩展名的文件名
    ''' </summary>
    ''' <param name="fp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetNakeFileName(ByVal fp As String) As String
        ' Keeps the text before the first dot of the file name: "C:\a\b.c.docx" gives "b".
        Dim ary() As String = Split(Path.GetFileName(fp), "\")
        ary = Split(ary(UBound(ary, 1)), ".")
        ' A file name with no dot is returned whole.
        Return ary(LBound(ary, 1))
    End Function

    Private Sub validateConfig()
        On Error Resume Next
        Dim keylist As New List(Of String)
        Dim valuelist As New List(Of String)
        ' Stops with a message at the first row whose key fails CheckExcelSheet or whose value
        ' fails CheckWordWS.
        For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1
            Dim Key As String = DataGridView1.Rows(i).Cells(0).Value.ToString
            Dim value As String = DataGridView1.Rows(i).Cells(1).Value.ToString
            If Not CheckExcelSheet(Key) Then
                MsgBox(Key & " 格式非法,请重新命名")
                Exit Sub
            End If
            If Not CheckWordWS(value) Then
                MsgBox(value & " 已经存在,请重新命名")
                Exit Sub
            End If
            keylist.Add(Key)
            valuelist.Add(value)
        Next
    End Sub

    Private Function CheckExcelSheet(ByVal wsName As String) As Boolean
        On Error Resume Next
        '该名称只能包含数字、字母、下划线,并且长度小于65
        If wsName Is Nothing Then Return False
        wsName = wsName.ToUpper
        ' The name is upper-cased first, so lowercase letters count as letters. The result is True
        ' when any character lies outside A–Z, digits and underscore: "Sheet1" gives False, "Sheet
        ' 1" gives True, and Nothing gives False.
        If Regex.IsMatch(wsName, "[^A-Z_0-9]") Then Return True
        Return False

    End Function
    Private Function CheckWordWS(ByVal wsName As String) As Boolean
        On Error Resume Next
        '该名称只能包含数字、字母、下划线,并且长度小于65
        If wsName Is Nothing Then Return False
        wsName = wsName.ToUpper
        ' Same test as CheckExcelSheet, applied to the alias column.
        If Regex.IsMatch(wsName, "[^A-Z_0-9]") Then Return True
        Return False
    End Function

    ''' <summary>
    ''' 通过关键字生成对象模块
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        On Error Resume Next


        Dim WBName As String = ComboBox1.Text.Trim
        Dim myEXWB As Excel.Workbook = Nothing
        For Each wb As Excel.Workbook In AddInState._excelApp.Workbooks
            If wb.Name = WBName Then
                myEXWB = wb
                Exit For
            End If
        Next


        If myEXWB Is Nothing Then
            MsgBox("当前Excel不存在！")
            Exit Sub
        End If
        DataGridView1.Rows.Clear()

        ' preIndex advances only for visible sheets, so the first visible sheet gets
        ' ExcelHelper.ConvertToLetter(27), the next 28, and so on, whatever hidden sheets lie
        ' between them.
        Dim preIndex As Integer = 0
        For Each ws As Excel.Worksheet In myEXWB.Worksheets
            If ws.Visible = Excel.XlSheetVisibility.xlSheetVisible Then
                Dim index As Integer = DataGridView1.Rows.Add
                DataGridView1.Rows.Item(index).Cells(0).Value = ws.Name
                preIndex += 1
                DataGridView1.Rows.Item(index).Cells(1).Value = ExcelHelper.ConvertToLetter(26 + preIndex)
            End If
        Next

    End Sub
    ''' <summary>
    ''' 获取配置
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        On Error Resume Next
        Dim myFormSelectName As New WordSheetNameSelect_Form
        If myFormSelectName.ShowDialog <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ' The chosen name is matched against saved mappings by exact name; the first match is
        ' used.
        Dim selectName As String = myFormSelectName.m_SelectName

        '读取配置
        Dim ls As New List(Of WordSheetNameItem)
        WordSheetNameConfiger.ReadConfig(ls)
        '匹配名称
        Dim config As WordSheetNameItem = Nothing '获取Sheet对应设置
        For Each item In ls
            If item.name = selectName Then
                '找到配置
                config = item
                Exit For
            End If
        Next
        If config Is Nothing Then
            MsgBox("未读取到配置!")
            Exit Sub
        End If

        DataGridView1.EndEdit()

        '加载VSTO中所有的Sheet名称
        On Error Resume Next
        '获取当前Excel
        Dim WBName As String = ComboBox1.Text.Trim
        Dim myEXWB As Excel.Workbook = Nothing
        For Each wb As Excel.Workbook In AddInState._excelApp.Workbooks
            If wb.Name = WBName Then
                myEXWB = wb
                Exit For
            End If
        Next


        If myEXWB Is Nothing Then
            MsgBox("当前Excel不存在！")
            Exit Sub
        End If

        DataGridView1.Rows.Clear()
        '遍历所有Sheet
        For Each ws As Excel.Worksheet In myEXWB.Worksheets
            If ws.Visible = Excel.XlSheetVisibility.xlSheetVisible Then
                Dim index As Integer = DataGridView1.Rows.Add
                DataGridView1.Rows.Item(index).Cells(0).Value = ws.Name
                Dim val As String = ""
                If config.SheetNameMap.ContainsKey(ws.Name) Then
                    val = config.SheetNameMap(ws.Name)
                End If
                DataGridView1.Rows.Item(index).Cells(1).Value = val
            End If
        Next
        DataGridView1.EndEdit()

    End Sub
    ''' <summary>
    ''' 对象管理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Dim f As New WordSheetNameMag_Form
        ' Shown modeless, so edits made there do not reload this form's grid.
        f.Show()
    End Sub
    ''' <summary>
    ''' 保存配置
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        On Error Resume Next


        DataGridView1.EndEdit()

        Dim config As New WordSheetNameItem() '获取Sheet对应设置(只能有一个)
        ' An empty name, which is also what InputBox returns on Cancel, aborts without saving.
        config.name = InputBox("请输入配置名", "保存", "")
        If config.name = "" Then Exit Sub
        '添加数据

        For i As Integer = 0 To DataGridView1.Rows.Count - 1
            Dim Key As String = DataGridView1.Rows(i).Cells(0).Value.ToString
            Dim value As String = DataGridView1.Rows(i).Cells(1).Value.ToString
            config.SheetNameMap.Add(Key, value)
        Next

        Dim ls As New List(Of WordSheetNameItem)
        WordSheetNameConfiger.ReadConfig(ls)
        '匹配名称
        For Each item In ls
            ' Names must be unique among saved mappings. An existing name is rejected rather than
            ' overwritten.
            If item.name = config.name Then
                MsgBox("已经存在配置:" & item.name)
                Exit Sub
            End If
        Next
        ls.Add(config)
        ' Cleared so the following check reports only a failure inside SaveConfig, which rewrites
        ' the whole list with the new mapping appended.
        Err.Clear()
        WordSheetNameConfiger.SaveConfig(ls)
        If Err.Number <> 0 Then
            MsgBox("保存配置失败:" & Err.Description)
            Exit Sub
        End If
        MsgBox("保存配置成功!")
    End Sub
    ''' <summary>
    ''' 添加范例
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens the sample workbook from the install folder with the program Windows associates
        ' with .xlsx.
        Process.Start(IO.Path.Combine(AddInState.InstallFolder, "3.tt_.xlsx"))
    End Sub
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Opens the sample document from the install folder with its associated program;
        ' LinkLabel3 opens the same file.
        Process.Start(IO.Path.Combine(AddInState.InstallFolder, "3.tt_.docx"))
    End Sub
    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Process.Start(IO.Path.Combine(AddInState.InstallFolder, "3.tt_.docx"))
    End Sub

    Private Sub changeOffsetStatus()
        ' Called at load and on every CheckedChanged, so Panel1 is visible exactly while ckOffset
        ' is checked.
        Me.Panel1.Visible = Me.ckOffset.Checked
    End Sub

    Private Sub ckOffset_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ckOffset.CheckedChanged
        changeOffsetStatus()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)

    End Sub


End Class
End Namespace
