Imports System.Windows.Forms
Imports Xunit
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports Excel = Microsoft.Office.Interop.Excel

Public Class ComponentTests

    <Fact>
    Public Sub TaskRunsWithProgressReportAndUndo()
        Dim ws = NewSheet()
        Dim rng = ws.Range("A1:B2")
        rng.Value = New Object(,) {{1, 2}, {3, 4}}
        Backup.WriteSetting_EnableUndo(True)
        Backup.Backup_Init()

        Assert.True(Task.Prepare("double", Nothing, "", "btnDouble"))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "bakbook.xlsx"), IO.Path.Combine(GLB.AppPath, "bakbook.xlsx"), True)
        Assert.True(Backup.Backup_RngValue(rng))
        Task.Start(AppFastType.None, True, 4, True, True)
        For Each c As Excel.Range In rng.Cells
            c.Value = c.Value * 2
            Task.AddDealCount()
        Next
        Task.AddWarning("over limit", ws.Range("B2"))
        Assert.Equal(4L, Task.GetDealCount())

        ' The user cancels in the progress window (it runs on its own thread). The form is listed,
        ' with a handle, while that thread is still creating its window; until the window is its
        ' thread's (InvokeRequired), Invoke would click on this thread and close it from here.
        Dim wait As WaitForm = Nothing
        For i = 1 To 600
            wait = Application.OpenForms.OfType(Of WaitForm)().FirstOrDefault()
            If wait IsNot Nothing AndAlso wait.InvokeRequired Then Exit For
            Threading.Thread.Sleep(50)
        Next
        Dim cancel = DirectCast(wait.Controls.Find("btnCancel", True)(0), Button)
        wait.Invoke(Sub() cancel.PerformClick())
        Assert.True(Task.IsCancel())

        ' A warning makes the report dialog open; note what it shows and close it.
        Dim shown As Report_Form = Nothing
        Dim closer As EventHandler = Sub(s, e)
                                         For Each f As Form In Application.OpenForms
                                             If TypeOf f Is Report_Form Then shown = f : f.Close()
                                         Next
                                     End Sub
        AddHandler Application.Idle, closer
        Task.ShowReport()
        Assert.Equal(BakState.OK, Backup.BakState)
        RemoveHandler Application.Idle, closer
        Assert.NotNull(shown)
        Assert.False(Task.IsRunning)
        Assert.Equal(8.0, CDbl(ws.Range("B2").Value))

        Backup.undo_proc()
        Assert.Equal(4.0, CDbl(ws.Range("B2").Value))
        Assert.Equal(1.0, CDbl(ws.Range("A1").Value))

        ' The report's detail window lists the messages.
        Dim rpt As New Report()
        rpt.AddWarning("over limit", "Sheet1!B2", "")
        Using detail As New ReportDetail_Form(rpt)
            detail.Show()
            Assert.Equal(1, DirectCast(detail.Controls.Find("ListView1", True)(0), ListView).Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsAreKeptInTheAddinJsonFile()
        NewSheet()
        Assert.True(AppSettingHelper.SetValue("VelnoMex", "SystemHotKey-Find", "KeyText", "Ctrl+Shift+F"))
        Assert.Equal("Ctrl+Shift+F", AppSettingHelper.GetValue("VelnoMex", "SystemHotKey-Find", "KeyText", ""))
        Assert.Equal("none", AppSettingHelper.GetValue("VelnoMex", "SystemHotKey-Gone", "KeyText", "none"))
        Dim json = IO.File.ReadAllText(IO.Path.Combine(GLB.AppPath, "AppSettings.json"))
        Assert.Contains("Ctrl+Shift+F", json)
    End Sub

    <Fact>
    Public Sub FunctionHotKeysFromTheConfigFileAreRegistered()
        NewSheet()
        ' Written where the manager reads it (the code's own path expression).
        IO.File.WriteAllText(IO.Path.Combine(GLB.AppPath, "Config\FunctionHotKey.txt"), "btnFind,act_find,Ctrl+Q,查找" & vbCrLf)
        HotKeyManager.Init()
        Dim hk = HotKeyManager.GetHotKey("查找")
        Assert.NotNull(hk)
        Assert.True(hk.kc.isControl)
        Assert.Equal(CLng(Keys.Q), hk.kc.nkey)
        Assert.True(HotKeyManager.IsHotKeyEnable("查找"))
        Assert.False(HotKeyManager.IsSystemHotKey("查找"))
        Assert.Equal("Ctrl+Q", KeyCombine.ToText(hk.kc))
        Assert.True(HotKeyManager.HasHotKey("查找"))
        Assert.False(HotKeyManager.HasHotKey("没有这个功能"))
    End Sub

    <Fact>
    Public Sub ToolsAreRefusedAndTheRegistrationDialogKeepsRefusing()
        NewSheet()
        Assert.False(VIP.IsToolsPermitAvaible())
        Assert.False(VIP.IsVIP())
        VIP.ShowRegDlg("btnTool", False)
        Dim dlg = Application.OpenForms.OfType(Of VIPReg_Form)().Single()
        Dim reg = dlg.Controls.OfType(Of FlowLayoutPanel)().Single().Controls.OfType(Of Button)().First()
        reg.PerformClick()
        Assert.True(dlg.Visible)
        Assert.NotEqual(DialogResult.OK, dlg.DialogResult)
        dlg.Close()
    End Sub

    <Fact>
    Public Sub RangeHelpersReadWriteMergeAndBuildAddresses()
        Dim ws = NewSheet()
        ws.Range("A1:C2").Value = New Object(,) {{1, 2, 3}, {4, 5, 6}}

        Dim single1 As New SingleAreaDatar()
        Assert.True(single1.Read(ws.Range("A1:B2")))
        Assert.Equal(2, single1.rows)
        Assert.True(single1.Write(ws.Range("E1")))
        Assert.Equal(5.0, CDbl(ws.Range("F2").Value))

        ' Two areas are written to a new place with the gap between them left alone.
        Dim multi As New MultiAreaDatar()
        Assert.True(multi.Read(ws.Range("A1:A2,C1:C2")))
        ws.Range("B5").Value = "keep"
        Assert.True(multi.Write(ws.Range("A5")))
        Assert.Equal(4.0, CDbl(ws.Range("A6").Value))
        Assert.Equal(6.0, CDbl(ws.Range("C6").Value))
        Assert.Equal("keep", ws.Range("B5").Value)

        Dim lst As New List(Of Excel.Range) From {ws.Range("A1:B2"), ws.Range("B2:C3")}
        Assert.Equal("$B$2", RangeMergeHelper.IntersectRange(lst).Address)
        Assert.Equal(7, RangeMergeHelper.NoRepeatRange(lst, MergeRangeStyle.Union).Cells.Count)

        Assert.Equal("AB", RangeHelper.IntToLetter(28))
        Assert.Equal("C5", RangeHelper.GenerateCellAddress(3, 5))
        ' The same block read from two sheets is written back one sheet below the other.
        Dim ws2 As Excel.Worksheet = ws.Parent.Worksheets.Add()
        ws2.Range("A1:C2").Value = New Object(,) {{7, 8, 9}, {10, 11, 12}}
        Dim stacked As New UnUseExcelDatar()
        Assert.True(stacked.ReadRange(ws.Range("A1:B2"), New List(Of Excel.Worksheet) From {ws, ws2}))
        Assert.True(stacked.WriteRange(ws.Range("H1")))
        Assert.Equal(1.0, CDbl(ws.Range("H1").Value))
        Assert.Equal(5.0, CDbl(ws.Range("I2").Value))
        Assert.Equal(11.0, CDbl(ws.Range("I4").Value))
        Dim oneCell As New UnUseExcelDatar()
        Assert.True(oneCell.ReadRange(ws.Range("C1"), New List(Of Excel.Worksheet) From {ws, ws2}))
        Assert.True(oneCell.WriteRange(ws.Range("K1")))
        Assert.Equal(3.0, CDbl(ws.Range("K1").Value))
        Assert.Equal(9.0, CDbl(ws.Range("K2").Value))
    End Sub
    <Fact>
    Public Sub SheetBoxPicksASheetOfAnOpenWorkbook()
        Dim ws = NewSheet()
        Dim box As New TextBox_Sheet()
        Dim changed = False
        AddHandler box.SheetChanged, Sub(s, e) changed = True
        Dim picker As EventHandler = Sub(s, e)
                                         Dim f = Application.OpenForms.OfType(Of SheetSelectForm)().FirstOrDefault()
                                         If f Is Nothing Then Return
                                         Dim tv = f.Controls.OfType(Of TreeView)().Single()
                                         Dim wbNode = tv.Nodes.Cast(Of TreeNode)().Last()
                                         tv.SelectedNode = wbNode.Nodes(0)
                                         f.Controls.OfType(Of Button)().Single().PerformClick()
                                     End Sub
        AddHandler Application.Idle, picker
        box.chooseSheet()
        RemoveHandler Application.Idle, picker
        Assert.True(changed)
        Assert.Equal(ws.Name, box.wsName)
        Assert.Same(ws, box.GetSheet())
    End Sub

    Private Class RibbonButton
        Implements Microsoft.Office.Core.IRibbonControl
        Public ReadOnly Property Id As String Implements Microsoft.Office.Core.IRibbonControl.Id
        Public ReadOnly Property Context As Object Implements Microsoft.Office.Core.IRibbonControl.Context
        Public ReadOnly Property Tag As String Implements Microsoft.Office.Core.IRibbonControl.Tag
        Sub New(id As String)
            Me.Id = id
        End Sub
    End Class

    <Fact>
    Public Sub WpsRibbonGetsItsImagesFromTheOfficeIconSet()
        Dim xml = "<customUI><ribbon><tabs><tab id=""t""><group id=""g""><button id=""btnNew"" image=""FileNew"" onAction=""a""/></group></tab></tabs></ribbon></customUI>"
        Dim edited As String = WpsHelper.EditUI(xml)
        Assert.Contains("imageMso=""Sum""", edited)
        Assert.DoesNotContain("image=""FileNew""", edited)
        Assert.NotNull(WpsHelper.getMsoImage(New RibbonButton("btnNew")))
        Assert.Null(WpsHelper.getMsoImage(New RibbonButton("btnOther")))
    End Sub

    <Fact>
    Public Sub FileListSortsNumberedNamesByTheirNumbers()
        ' Smart sort: a number followed by the extension's dot.
        Dim smart As New FileSelect.StringComparer_Smart
        Assert.True(smart.Compare("第9.xlsx", "第12.xlsx") < 0)
        Assert.True(smart.Compare("第12.xlsx", "第9.xlsx") > 0)
        ' Number sort: date-time stamps longer than an Integer.
        Dim num As New FileSelect.StringComparer_Num
        Dim names As New List(Of String) From {"log20240105093000.txt", "log20240105120000.txt"}
        names.Sort(num)
        Assert.Equal({"log20240105093000.txt", "log20240105120000.txt"}, names.ToArray())
        Assert.True(num.Compare("log20240105093000.txt", "log20240105120000.txt") < 0)
    End Sub

    <Fact>
    Public Sub IPBoxKeepsEachPartWithinAByte()
        Using box As New IPBox()
            Dim part1 = DirectCast(box.Controls.Find("textBox1", True)(0), TextBox)
            part1.Text = "12345678901"
            Assert.Equal("255", part1.Text)
            part1.Text = "abc"
            Assert.Equal("", part1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CollectKeepsEachKeyInItsColumnWhenTheFirstIsBlank()
        Dim ws = NewSheet()
        ws.Range("A1:C3").Value = New Object(,) {{"部门", "组", "金额"}, {"A", "x", 1}, {Nothing, "x", 2}}
        Dim keys As New List(Of String) From {"部门", "组"}
        Dim fields As New List(Of CollectAlg.FieldObj) From {New CollectAlg.FieldObj With {.name = "金额", .ftype = CollectAlg.FieldType.CalSum}}
        For Each co In {New CollectAlg.FieldsCoMain(keys, fields), New CollectAlg.FieldsCoMain(keys, Nothing)}
            Dim err As String = ""
            Assert.True(co.DealOneWs(ws.Range("A1:C3"), 1, True, 1, 0, err))
            Dim k = co.GetFinalKeyData(err)
            Assert.Equal("", k(2, 0))
            Assert.Equal("x", k(2, 1))
        Next
    End Sub

    <Fact>
    Public Sub MultiAreaDatarReadAgainReportsTheNewRange_OverlapCountedOnce()
        Dim ws = NewSheet()
        Dim other As Excel.Worksheet = ws.Parent.Worksheets.Add()
        Dim multi As New MultiAreaDatar()
        Assert.True(multi.Read(ws.Range("A2:A4")))
        Assert.Equal(ws.Name & "!A2", multi.GetReportWsCellAddress(1, 1))
        Assert.True(multi.Read(other.Range("C5:D6")))
        Assert.Equal(other.Name & "!C5", multi.GetReportWsCellAddress(1, 1))
        Assert.True(multi.Read(ws.Range("A1:B2,B2:C3")))
        Assert.Equal(7L, multi.SelectionCellsCount)
    End Sub

    <Fact>
    Public Sub OneFormulaCellToValueLeavesTheOtherFormulas()
        Dim ws = NewSheet()
        ws.Range("A1").Formula = "=1+1"
        ws.Range("B1").Formula = "=2+2"
        RangeHelper.ToValue(ws.Range("A1"), Nothing, Nothing)
        Assert.Equal(2.0, CDbl(ws.Range("A1").Value))
        Assert.False(CBool(ws.Range("A1").HasFormula))
        Assert.Equal("=2+2", ws.Range("B1").Formula)
    End Sub

    <Fact>
    Public Sub BlockWithAHiddenRowIsWrittenOnItsOwnSheet()
        Dim ws = NewSheet()
        Dim other As Excel.Worksheet = ws.Parent.Worksheets.Add()
        other.Activate()
        ws.Range("A2:A4").Value = New Object(,) {{"a"}, {"b"}, {"c"}}
        ws.Rows(3).Hidden = True
        Dim data(,) As Object = Nothing
        UnUseExcelHelper.ReadRange(ws.Range("A2:A4"), data)
        data(1, 1) = "x" : data(3, 1) = "z"
        Assert.True(UnUseExcelHelper.WriteRange(ws.Range("A2:A4"), data, 3, 1))
        Assert.Equal("x", ws.Range("A2").Value)
        Assert.Equal("b", ws.Range("A3").Value)
        Assert.Equal("z", ws.Range("A4").Value)
        Assert.Null(other.Range("A2").Value)
    End Sub
End Class
