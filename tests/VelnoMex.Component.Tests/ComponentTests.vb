Imports System.Windows.Forms
Imports Xunit
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' The tests drive Excel through interop and WinForms in-process; where a call opens a modal dialog
''' and blocks, a handler on Application.Idle (which fires on this thread inside the dialog's loop)
''' answers it, and windows on other threads are found by polling OpenForms.
''' </summary>
Public Class ComponentTests

    <Fact>
    Public Sub TaskRunsWithProgressReportAndUndo()
        Dim ws = NewSheet()
        Dim rng = ws.Range("A1:B2")
        rng.Value = New Object(,) {{1, 2}, {3, 4}}
        ' Undo must be switched on before Backup_Init, or Backup_RngValue below would have nothing
        ' set up to back up into.
        Backup.WriteSetting_EnableUndo(True)
        Backup.Backup_Init()

        Assert.True(Task.Prepare("double", Nothing, "", "btnDouble"))
        ' The backup workbook is copied from the test output folder into GLB.AppPath before the
        ' backup call that is asserted to succeed.
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "bakbook.xlsx"), IO.Path.Combine(GLB.AppPath, "bakbook.xlsx"), True)
        Assert.True(Backup.Backup_RngValue(rng))
        Task.Start(AppFastType.None, True, 4, True, True)
        ' Each cell is doubled, 1,2,3,4 becoming 2,4,6,8, so B2 goes from 4 to 8 and the undo
        ' later must bring back 4.
        For Each c As Excel.Range In rng.Cells
            c.Value = c.Value * 2
            Task.AddDealCount()
        Next
        ' Attaching a warning to B2 is what makes ShowReport open its dialog below.
        Task.AddWarning("over limit", ws.Range("B2"))
        Assert.Equal(4L, Task.GetDealCount())

        ' The user cancels in the progress window (it runs on its own thread). The form is listed,
        ' with a handle, while that thread is still creating its window; until the window is its
        ' thread's (InvokeRequired), Invoke would click on this thread and close it from here.
        Dim wait As WaitForm = Nothing
        ' Polls up to 600 times 50 ms, about 30 s, for the form to be shown on its own thread.
        For i = 1 To 600
            wait = Application.OpenForms.OfType(Of WaitForm)().FirstOrDefault()
            If wait IsNot Nothing AndAlso wait.InvokeRequired Then Exit For
            Threading.Thread.Sleep(50)
        Next
        Dim cancel = DirectCast(wait.Controls.Find("btnCancel", True)(0), Button)
        ' Invoke runs the click on the wait form's thread, where its controls belong.
        wait.Invoke(Sub() cancel.PerformClick())
        Assert.True(Task.IsCancel())

        ' A warning makes the report dialog open; note what it shows and close it.
        Dim shown As Report_Form = Nothing
        Dim closer As EventHandler = Sub(s, e)
                                         For Each f As Form In Application.OpenForms
                                             ' Every idle pass closes any open Report_Form and
                                             ' keeps it in shown, so ShowReport can return and the
                                             ' test can check a dialog was opened.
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

        ' The undo reads the backup taken before the loop, so both the doubled B2 (8) and A1 (2)
        ' go back to 4 and 1.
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
        ' A key that is not in the file gives back the default passed in, here "none".
        Assert.Equal("none", AppSettingHelper.GetValue("VelnoMex", "SystemHotKey-Gone", "KeyText", "none"))
        ' The value must land in AppSettings.json under GLB.AppPath, not only in memory.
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
        ' "Ctrl+Q" is parsed into the Control flag plus Keys.Q, and ToText turns it back into the
        ' same text.
        Assert.True(hk.kc.isControl)
        Assert.Equal(CLng(Keys.Q), hk.kc.nkey)
        Assert.True(HotKeyManager.IsHotKeyEnable("查找"))
        Assert.False(HotKeyManager.IsSystemHotKey("查找"))
        Assert.Equal("Ctrl+Q", KeyCombine.ToText(hk.kc))
        Assert.True(HotKeyManager.HasHotKey("查找"))
        ' HasHotKey is False for a name with no line in the file.
        Assert.False(HotKeyManager.HasHotKey("没有这个功能"))
    End Sub

    <Fact>
    Public Sub ToolsAreRefusedAndTheRegistrationDialogKeepsRefusing()
        NewSheet()
        ' With no licence, both tool permission and VIP status are refused.
        Assert.False(VIP.IsToolsPermitAvaible())
        Assert.False(VIP.IsVIP())
        ' ShowRegDlg returns with the dialog still open, since the test then finds it in OpenForms
        ' and clicks it.
        VIP.ShowRegDlg("btnTool", False)
        Dim dlg = Application.OpenForms.OfType(Of VIPReg_Form)().Single()
        Dim reg = dlg.Controls.OfType(Of FlowLayoutPanel)().Single().Controls.OfType(Of Button)().First()
        ' The first button of the dialog's button panel is clicked; the dialog must stay visible
        ' and not close with OK.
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
        ' A1:B2 reads as 2 rows; writing it at E1 fills E1:F2, so F2 gets B2's 5.
        Assert.True(single1.Read(ws.Range("A1:B2")))
        Assert.Equal(2, single1.rows)
        Assert.True(single1.Write(ws.Range("E1")))
        Assert.Equal(5.0, CDbl(ws.Range("F2").Value))

        ' Two areas are written to a new place with the gap between them left alone.
        Dim multi As New MultiAreaDatar()
        ' Two areas, A1:A2 and C1:C2, are read; written at A5 they land at A5:A6 and C5:C6,
        ' keeping their one-column gap, so A6 is A2's 4, C6 is C2's 6 and B5 keeps its text.
        Assert.True(multi.Read(ws.Range("A1:A2,C1:C2")))
        ws.Range("B5").Value = "keep"
        Assert.True(multi.Write(ws.Range("A5")))
        Assert.Equal(4.0, CDbl(ws.Range("A6").Value))
        Assert.Equal(6.0, CDbl(ws.Range("C6").Value))
        Assert.Equal("keep", ws.Range("B5").Value)

        Dim lst As New List(Of Excel.Range) From {ws.Range("A1:B2"), ws.Range("B2:C3")}
        ' A1:B2 and B2:C3 share only B2; their union without repeats is 4 + 4 - 1 = 7 cells.
        Assert.Equal("$B$2", RangeMergeHelper.IntersectRange(lst).Address)
        Assert.Equal(7, RangeMergeHelper.NoRepeatRange(lst, MergeRangeStyle.Union).Cells.Count)

        ' 26 is Z and 27 is AA, so 28 is AB.
        Assert.Equal("AB", RangeHelper.IntToLetter(28))
        ' The column comes first: column 3, row 5 gives C5.
        Assert.Equal("C5", RangeHelper.GenerateCellAddress(3, 5))
        ' The same block read from two sheets is written back one sheet below the other.
        Dim ws2 As Excel.Worksheet = ws.Parent.Worksheets.Add()
        ws2.Range("A1:C2").Value = New Object(,) {{7, 8, 9}, {10, 11, 12}}
        Dim stacked As New UnUseExcelDatar()
        ' ws gives {1,2;4,5} and ws2 gives {7,8;10,11}; written at H1 the ws rows fill rows 1 and
        ' 2 and the ws2 rows fill rows 3 and 4, so H1 is 1, I2 is 5 and I4 is 11.
        Assert.True(stacked.ReadRange(ws.Range("A1:B2"), New List(Of Excel.Worksheet) From {ws, ws2}))
        Assert.True(stacked.WriteRange(ws.Range("H1")))
        Assert.Equal(1.0, CDbl(ws.Range("H1").Value))
        Assert.Equal(5.0, CDbl(ws.Range("I2").Value))
        Assert.Equal(11.0, CDbl(ws.Range("I4").Value))
        Dim oneCell As New UnUseExcelDatar()
        ' A single cell read from both sheets becomes a column of two: C1 of ws (3) in K1 and C1
        ' of ws2 (9) in K2.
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
        ' The handler runs on every idle pass and does nothing until the picker form is open; then
        ' it selects the first sheet under the last workbook node, the workbook of ws, and clicks
        ' the form's only button.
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

    ''' <summary>
    ''' A bare IRibbonControl with only Id set; Context and Tag stay Nothing.
    ''' </summary>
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
        ' The button's own image attribute is expected to be replaced by imageMso="Sum", and
        ' getMsoImage gives an image only for a known button id.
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
        ' Compared as text "1" sorts before "9"; the smart comparer reads 9 and 12 as numbers, so
        ' the 9 file comes first.
        Assert.True(smart.Compare("第9.xlsx", "第12.xlsx") < 0)
        Assert.True(smart.Compare("第12.xlsx", "第9.xlsx") > 0)
        ' A letter after the number: 9A before 10A.
        Assert.True(smart.Compare("第9A.xlsx", "第10A.xlsx") < 0)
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
            ' A value past a byte is held at 255, and text with no digits is cleared.
            part1.Text = "12345678901"
            Assert.Equal("255", part1.Text)
            part1.Text = "abc"
            Assert.Equal("", part1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CollectKeepsEachKeyInItsColumnWhenTheFirstIsBlank()
        Dim ws = NewSheet()
        ' The third row leaves the first key blank; its key row must keep "" in column 0 and x in
        ' column 1 instead of moving x into the first column.
        ws.Range("A1:C3").Value = New Object(,) {{"部门", "组", "金额"}, {"A", "x", 1}, {Nothing, "x", 2}}
        Dim keys As New List(Of String) From {"部门", "组"}
        Dim fields As New List(Of CollectAlg.FieldObj) From {New CollectAlg.FieldObj With {.name = "金额", .ftype = CollectAlg.FieldType.CalSum}}
        ' The same check is run with a summed field and with no fields at all.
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
        ' Each Read replaces the range the report addresses point at, so the address follows the
        ' last range read, even on another sheet.
        Assert.Equal(ws.Name & "!A2", multi.GetReportWsCellAddress(1, 1))
        Assert.True(multi.Read(other.Range("C5:D6")))
        Assert.Equal(other.Name & "!C5", multi.GetReportWsCellAddress(1, 1))
        Assert.True(multi.Read(ws.Range("A1:B2,B2:C3")))
        ' A1:B2 and B2:C3 have 4 cells each and share B2, so 7 cells are counted, not 8.
        Assert.Equal(7L, multi.SelectionCellsCount)
    End Sub

    <Fact>
    Public Sub OneFormulaCellToValueLeavesTheOtherFormulas()
        Dim ws = NewSheet()
        ws.Range("A1").Formula = "=1+1"
        ws.Range("B1").Formula = "=2+2"
        ' Only A1 is turned into its value; B1 must keep its formula.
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
        ' Another sheet is active and row 3 is hidden; the write must still land on ws: A2 and A4
        ' get the new values, A3 keeps b and the active sheet's A2 stays empty.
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

    <Fact>
    Public Sub NumberBoxStepsAnOutOfRangeValueToTheNearestBound()
        Using box As New TextBox_Num()
            box.MinValue = 10
            box.MaxValue = 20
            Dim text = DirectCast(box.Controls.Find("TextBox1", True)(0), TextBox)
            ' OnClick is protected, so it is raised through reflection, which works on any
            ' control, not only a Button.
            Dim click = Sub(name As String) GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box.Controls.Find(name, True)(0), {EventArgs.Empty})
            ' 3 is below MinValue; stepping up gives the bound 10, not 4, and 50 stepping down
            ' gives 20, not 49.
            text.Text = "3"
            click("btnAdd")
            Assert.Equal("10", text.Text)
            text.Text = "50"
            click("btnDec")
            Assert.Equal("20", text.Text)
        End Using
    End Sub

    <Fact>
    Public Sub FormulaBoxDoesNotTakeAnErrorValueForANumber()
        Dim ws = NewSheet()
        ' A1 holds #DIV/0!, so "1/0" and "A1" must not count as numbers, while A2 (4) times 2
        ' gives 8.
        ws.Range("A1").Formula = "=1/0"
        ws.Range("A2").Value = 4
        Dim num As Double
        Assert.False(TextBox_Formula.TryGetNumberValueByExp("1/0", num))
        Assert.False(TextBox_Formula.TryGetNumberValueByExp("A1", num))
        Assert.False(TextBox_Formula.isNumberExp("1/0"))
        Assert.False(TextBox_Formula.isNumberExp("A1"))
        Assert.True(TextBox_Formula.TryGetNumberValueByExp("A2*2", num))
        Assert.Equal(8.0, num)
        Assert.True(TextBox_Formula.isNumberExp("A2"))
        ' An empty expression is the empty text literal.
        Using box As New TextBox_Formula()
            box.myIsExp = True
            Assert.Equal("""""", box.GetExp())
        End Using
    End Sub

    <Fact>
    Public Sub RangesBoxShowsTheSheetOfTheRangeItWasGiven()
        Dim ws = NewSheet()
        Dim other As Excel.Worksheet = ws.Parent.Worksheets.Add()
        Using box As New TextBox_Rngs()
            ' With this style the text shows the sheet name before the address, and it follows the
            ' sheet of each new range given.
            box.AddressStyle = RangeAddressStyle.WsRange
            Dim text = DirectCast(box.Controls.Find("tbContent", True)(0), TextBox)
            box.SetRange(ws.Range("A1:B2"))
            Assert.Equal(ws.Name & "!A1:B2", text.Text)
            box.SetRange(other.Range("C3"))
            Assert.Equal(other.Name & "!C3", text.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SheetListCountFollowsACheckOfTheSelectedItem()
        Dim ws = NewSheet()
        ws.Parent.Worksheets.Add()
        Using f As New Form(), box As New SheetsInOneWbSelect()
            f.Controls.Add(box)
            ' The form is shown so the box has a window handle, which the posted count refresh
            ' needs.
            f.Show()
            box.InitWb(ws.Parent)
            Dim label = box.Controls.OfType(Of ToolStrip)().SelectMany(Function(t) t.Items.Cast(Of ToolStripItem)()).First(Function(i) i.Name = "ToolStripLabel1")
            ' Both sheets start checked, so the label counts 2; unchecking the selected item
            ' should bring it to 1.
            Assert.Equal("已选中2个", label.Text)
            Dim list = DirectCast(box.Controls.Find("CkListBox1", True)(0), CheckedListBox)
            list.SetSelected(0, True)
            list.SetItemChecked(0, False)
            ' The count is refreshed from a posted call; give the message loop a moment to run it.
            For i = 1 To 100
                Application.DoEvents()
                If label.Text <> "已选中2个" Then Exit For
                Threading.Thread.Sleep(10)
            Next
            Assert.Equal("已选中1个", label.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SheetTreeFiltersSheetsByARangeOfPositions()
        Dim ws = NewSheet()
        Dim wb As Excel.Workbook = ws.Parent
        ' Three sheets are added after the last one, and the filter answer "2-3" must pick the
        ' sheets at positions 2 and 3.
        wb.Worksheets.Add(, wb.Worksheets(wb.Worksheets.Count), 3)
        Using f As New Form(), tree As New SheetsSelect()
            f.Controls.Add(tree)
            f.Show()
            tree.InitWsTree()
            ' Answers the filter dialog: any open form other than f that has an AcceptButton gets
            ' "2-3" in its first TextBox and is accepted.
            Dim answer As EventHandler = Sub(s, e)
                                             For Each o As Form In Application.OpenForms
                                                 If o Is f OrElse o.AcceptButton Is Nothing Then Continue For
                                                 o.Controls.OfType(Of TextBox)().First().Text = "2-3"
                                                 o.AcceptButton.PerformClick()
                                                 Return
                                             Next
                                         End Sub
            AddHandler Application.Idle, answer
            ' The toolbar handler is private, so it is called through reflection; it blocks in the
            ' dialog until the idle handler answers it.
            GetType(SheetsSelect).GetMethod("ToolStripButtonFilterIndex_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tree, {Nothing, EventArgs.Empty})
            RemoveHandler Application.Idle, answer
            Dim picked = tree.GetSelectedWsDic()(wb)
            Assert.Equal({wb.Worksheets(2).Name, wb.Worksheets(3).Name}, picked.Select(Function(x) x.Name).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ScratchSheetMadeAgainLeavesTheTemplateFirst()
        NewSheet()
        Dim book As Excel.Workbook = GLB.xlApp.Workbooks.Add()
        book.Worksheets(1).Range("A1").Value = "template"
        IO.Directory.CreateDirectory(IO.Path.Combine(GLB.AppPath, "excel"))
        ' A workbook saved as excel\tmp.xlsx under GLB.AppPath holds the template text in its
        ' first sheet.
        book.SaveAs(IO.Path.Combine(GLB.AppPath, "excel", "tmp.xlsx"))
        ' A scratch sheet is made and deleted, so the next call must make it again.
        TmpWorkZone.GenTmpWs().Delete()
        book.Worksheets(1).Activate()
        Dim scratch = TmpWorkZone.GenTmpWs()
        ' A second call gives back the same sheet, and the new sheet comes after the template,
        ' which stays first and unchanged.
        Assert.Same(scratch, TmpWorkZone.GenTmpWs())
        Assert.Equal("template", book.Worksheets(1).Range("A1").Value)
        Assert.Same(book.Worksheets(2), scratch)
    End Sub

    <Fact>
    Public Sub WaitWindowOpensAfterAStartWithoutItAndClosesOnACallWithoutIt()
        NewSheet()
        ' A task started without the window is not cancelled; a later start with it shows it.
        Waiter.ShowMsg("a", "", False)
        Assert.False(Waiter.IsStop)
        Waiter.ShowMsg("b", "t", True)
        Assert.NotNull(WaitWindow(True))
        ' A start without the window closes the one shown.
        Waiter.ShowMsg("c", "", False)
        Assert.Null(WaitWindow(False))
        Waiter.CloseForm()
    End Sub

    ''' <summary>Answers one HTTP request on a free loopback port with reply, then stops listening; reset drops the
    ''' connection at once instead of closing it.</summary>
    Private Shared Function ServeOnce(reply As Byte(), reset As Boolean) As (Port As Integer, Served As Threading.Tasks.Task)
        Dim listener = New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim served = Threading.Tasks.Task.Run(
            Sub()
                Using client = listener.AcceptTcpClient()
                    Dim st = client.GetStream()
                    Dim buf(4095) As Byte
                    st.Read(buf, 0, buf.Length)
                    st.Write(reply, 0, reply.Length)
                    st.Flush()
                    If reset Then client.Client.LingerState = New Net.Sockets.LingerOption(True, 0)
                End Using
                listener.Stop()
            End Sub)
        ' The port is read after Start, when the picked port is known.
        Return (DirectCast(listener.LocalEndpoint, Net.IPEndPoint).Port, served)
    End Function

    ''' <summary>The wait window once it is shown on its own thread (or gone), waiting up to 5 s.</summary>
    Private Shared Function WaitWindow(shown As Boolean) As WaitForm
        For i = 1 To 100
            Dim f = Application.OpenForms.OfType(Of WaitForm)().FirstOrDefault()
            If (f IsNot Nothing AndAlso f.InvokeRequired) = shown Then Return f
            Threading.Thread.Sleep(50)
        Next
        Return Application.OpenForms.OfType(Of WaitForm)().FirstOrDefault()
    End Function

    <Fact>
    Public Sub ActRecordedBeforeTheStartupLoadIsSavedOverABlankDayFile()
        NewSheet()
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static
        ' The folder is a private static field, so reflection reads it; the day file is named
        ' UserMsg plus yyyyMMdd plus .json.
        Dim dirPath = CStr(GetType(UserOperateMag).GetField("MsgDirPath", flags).GetValue(Nothing))
        IO.Directory.CreateDirectory(dirPath)
        Dim dayFile = IO.Path.Combine(dirPath, "UserMsg" & Date.Now.ToString("yyyyMMdd") & ".json")
        ' Today's file is blank and the startup load has not run yet.
        IO.File.WriteAllText(dayFile, "")
        ' A blank MsgFilePath and an empty list stand for the state before the startup load has
        ' run.
        GetType(UserOperateMag).GetField("MsgFilePath", flags).SetValue(Nothing, "")
        UserOperateMag.MsgDataLst = New MsgDataList()
        Dim act = UserOperateMag.AddNewAct("btnBlankDay", Date.Now)
        Assert.Contains(act, UserOperateMag.MsgDataLst.FunActLst)
        ' The save runs on its own thread.
        For i = 1 To 100
            If IO.File.ReadAllText(dayFile).Contains("btnBlankDay") Then Exit For
            Threading.Thread.Sleep(50)
        Next
        Assert.Contains("btnBlankDay", IO.File.ReadAllText(dayFile))
    End Sub

    <Fact>
    Public Sub WorkbookListIsBuiltWhenOnlyHiddenWorkbooksAreOpen()
        NewSheet()
        Dim keep = GLB.xlApp
        Try
            ' Like a personal macro workbook: open, its window hidden, so no workbook is active.
            GLB.xlApp = New Excel.Application
            GLB.xlApp.Workbooks.Add().Windows(1).Visible = False
            Assert.Null(GLB.xlApp.ActiveWorkbook)
            Using sel As New WbSelect()
                sel.InitData()
                Dim box = DirectCast(sel.Controls.Find("ckLBoxBook", True)(0), CheckedListBox)
                Assert.Equal(1, box.Items.Count)
                Assert.Equal(0, box.CheckedItems.Count)
            End Using
        Finally
            ' The shared Excel is put back even if an assertion fails, so later tests keep using
            ' it.
            GLB.xlApp = keep
        End Try
    End Sub

    <Fact>
    Public Sub UpdateBrokenOffMidDownloadLeavesNoInstallerToRun()
        NewSheet()
        ' The server promises 1 MB, sends 4 KB and drops the connection.
        Dim head = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Length: 1048576" & vbCrLf & vbCrLf)
        Dim server = ServeOnce(head.Concat(New Byte(4095) {}).ToArray(), True)
        Dim bc As New System.ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True}
        ' The arguments have the shape of a DoWork handler: the URL, the worker and the event args
        ' whose Result is read back.
        Dim args As Object() = {"http://127.0.0.1:" & server.Port & "/setup_new.exe", bc, New System.ComponentModel.DoWorkEventArgs(Nothing)}
        Using dlg As New Update_Form()
            GetType(Update_Form).GetMethod("DownLoadRemoteUpdate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dlg, args)
        End Using
        server.Served.Wait(5000)
        ' A broken download must set a Result and must leave no setup_new.exe in tmpfp to be run.
        Assert.NotNull(DirectCast(args(2), System.ComponentModel.DoWorkEventArgs).Result)
        Assert.False(IO.File.Exists(IO.Path.Combine(GLB.AppPath, "tmpfp\setup_new.exe")))
    End Sub

    <Fact>
    Public Sub ToolDownloadDialogShowsItsStepsOnItsOwnThread()
        NewSheet()
        ' A tool archive, as the tool market names it, served from this machine.
        Dim src = IO.Path.Combine(IO.Path.GetTempPath(), "vmx-tool-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(src, "Calc"))
        IO.File.WriteAllText(IO.Path.Combine(src, "Calc\Calc.txt"), "calc")
        Dim zipPath = src & ".zip"
        ' FastZip packs the folder with subfolders (True) and an empty filter, so the archive
        ' holds Calc\Calc.txt.
        Call New ICSharpCode.SharpZipLib.Zip.FastZip().CreateZip(zipPath, src, True, "")
        Dim body = IO.File.ReadAllBytes(zipPath)
        ' An exact Content-Length and "Connection: close" let the download end cleanly when the
        ' body has been sent.
        Dim head = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        Dim server = ServeOnce(head.Concat(body).ToArray(), False)

        Dim ui = Threading.Thread.CurrentThread.ManagedThreadId
        Dim threads As New Concurrent.ConcurrentQueue(Of Integer)
        Using dlg As New SoftAppDownLoad_Form()
            dlg.UrlFp = "http://127.0.0.1:" & server.Port & "/Calc.zip"
            dlg.AppTitle = "Calc"
            Dim lbl = dlg.Controls.Find("lblProgress", True)(0)
            ' The text is set before the handler is added, so only the texts set during the
            ' download are recorded.
            lbl.Text = "..."
            AddHandler lbl.TextChanged, Sub() threads.Enqueue(Threading.Thread.CurrentThread.ManagedThreadId)
            ' ShowDialog returns only when the dialog closes, after the download and install have
            ' run.
            dlg.ShowDialog()
            Assert.True(dlg.IsInstallOK)
        End Using
        server.Served.Wait(5000)
        Assert.True(IO.File.Exists(IO.Path.Combine(GLB.AppPath, "Tools\Calc\Calc.txt")))
        ' The step texts the worker gives reach the label on the dialog's own thread.
        Assert.NotEmpty(threads)
        ' Each recorded change must have come on the thread that made the dialog.
        Assert.All(threads, Sub(t) Assert.Equal(ui, t))
    End Sub

    <Fact>
    Public Sub BlankRowSearchAndTableReadStayInsideTheSheetAndItsVisibleColumns()
        Dim ws = NewSheet()
        ' Three columns from XFC would reach past the sheet's last column (16384).
        Dim r As Excel.Range = Nothing
        ' From column 16383 (XFC), 3 columns would reach 16385, past the last column 16384, so it
        ' is refused; 2 columns end on 16384 and fit.
        Assert.False(RangeHelper.GetLastBlankRow(ws.Cells(1, 16383), 3, r))
        Assert.True(RangeHelper.GetLastBlankRow(ws.Cells(1, 16383), 2, r))
        ' With the row index column in front, the hidden column B is the one left out.
        ws.Range("A1:C2").Value = New Object(,) {{"a", "b", "c"}, {1, 2, 3}}
        ws.Columns(2).Hidden = True
        Dim dt = RangeHelper.RangeToDt(ws.Range("A1:C2"), True, True, True, True)
        ' With the row index column added in front, hidden column B is left out, giving RowIndex,
        ' a, c.
        Assert.Equal({"RowIndex", "a", "c"}, dt.Columns.Cast(Of System.Data.DataColumn)().Select(Function(c) c.ColumnName).ToArray())
    End Sub

    <Fact>
    Public Sub NoRepeatRangeKeepsOnlyTheSelectedCells()
        Dim ws = NewSheet()
        ' Two single cells must stay 2 cells, not the 9 of the block between them.
        Assert.Equal(2, RangeMergeHelper.NoRepeatRange(ws.Range("A1,C3")).Cells.Count)
    End Sub

    <Fact>
    Public Sub RangeChecksSeeFormulasInAWholeSheetAndALockedRangeOnAProtectedSheet()
        Dim ws = NewSheet()
        ws.Range("A1").Formula = "=1+1"
        ' A whole sheet holds more cells than an Integer counts.
        Assert.True(CheckUtil.HasFormulaCells(ws.Cells))
        ws.Protect()
        ' Protect with its defaults locks the sheet's cells, so A1:B2 must be seen as protected.
        Assert.True(CheckUtil.IsProtectRange(ws.Range("A1:B2")))
    End Sub

    <Fact>
    Public Sub RangeActionThatFailsLeavesTheSheetAsItWas()
        Dim ws = NewSheet()
        ws.Range("A1:A2").Value = New Object(,) {{1}, {2}}
        Dim param As New ParamRng() With {.Title = "fail", .SourceRng = ws.Range("A1:A2"), .WriteRng = ws.Range("A1:A2"), .CkCustomCond = New List(Of CheckCond)}
        Dim mag As New ProcessBaseMag()
        ' The action changes the read data to 99 and then returns False; failing, nothing may be
        ' written back, so A1 keeps 1.
        mag.ProccessDataBase(Function(p)
                                 p.AreaOpear.rectData(1, 1) = 99
                                 Return False
                             End Function, param)
        Assert.Equal(1.0, CDbl(ws.Range("A1").Value))
    End Sub

    ''' <summary>
    ''' A subclass reaches the protected OnPaint so it can paint onto a bitmap's Graphics.
    ''' </summary>
    Private Class PaintedMask
        Inherits NoviceTip_Form
        Sub New()
            MyBase.New(125, False, New Drawing.Rectangle(0, 0, 10, 10), 0, 0)
        End Sub
        Sub PaintOn(g As Drawing.Graphics)
            OnPaint(New PaintEventArgs(g, New Drawing.Rectangle(0, 0, 40, 40)))
        End Sub
    End Class

    <Fact>
    Public Sub NoviceTipShowsOverAFormAndGoesWithIt()
        NewSheet()
        ' The mask's paint leaves the paint event's graphics to its owner.
        Using bmp As New Drawing.Bitmap(40, 40), g = Drawing.Graphics.FromImage(bmp), mask As New PaintedMask()
            mask.PaintOn(g)
            ' Drawing on g after the mask painted would throw if the mask had disposed it, so this
            ' line is the check.
            g.FillRectangle(Drawing.Brushes.Red, 0, 0, 5, 5)
        End Using
        ' A form shows the tip shortly after it opens, and closing the form closes the tip.
        Dim f As New MyForm()
        f.Show()
        Dim tip As NoviceTip_Form = Nothing
        ' Polls up to 100 times 20 ms, running the message loop each time, until the tip form
        ' appears.
        For i = 1 To 100
            Application.DoEvents()
            tip = Application.OpenForms.OfType(Of NoviceTip_Form)().FirstOrDefault()
            If tip IsNot Nothing Then Exit For
            Threading.Thread.Sleep(20)
        Next
        Assert.NotNull(tip)
        f.Close()
        ' One pass of the message loop after closing the form is enough for the tip to close too.
        Application.DoEvents()
        Assert.Empty(Application.OpenForms.OfType(Of NoviceTip_Form)())
    End Sub
End Class
