Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>002's remaining tools (text replace tabs, sync, count grades, reconciliation, filters, pictures, AI panes), past the licence gate.</summary>
<Collection("AddIn")>
Public Class Part002ToolsAndPanesTests
    ''' <summary>
    ''' Shared fixture injected by xUnit.
    ''' </summary>
    Private ReadOnly f As AddInFixture

    Public Sub New(fixture As AddInFixture)
        f = fixture
    End Sub

    ''' <summary>Each tab's OK runs its own transform over its range (tab 6: the sheet's text boxes).</summary>
    <Theory>
    <InlineData(0, "a cat", "a dog")>
    <InlineData(1, "a-b", "a+b")>
    <InlineData(3, "13812345678", "138****5678")>
    <InlineData(4, "x1x", "y1y")>
    <InlineData(5, "a12b", "a#b")>
    <InlineData(6, "old text", "new text")>
    Public Sub TextReplaceTabsRunTheirTransform(tab As Integer, before As String, after As String)
        ' A1 holds the input for the cell tabs. D1/E1 hold the cat→dog pair that only tab 0 uses.
        Dim ws = f.NewSheet(before)
        ws.Range("D1").Value = "cat" : ws.Range("E1").Value = "dog"
        Dim box As Excel.Shape = Nothing
        If tab = 6 Then
            ' Tab 6 works on the sheet's text boxes rather than cells, so a text box holding the
            ' input is added and the result is read back from that shape.
            box = ws.Shapes.AddTextbox(1, 100, 100, 80, 20)
            box.TextFrame2.TextRange.Text = before
        End If
        Using frm As New Global.VelnoMex.TextReplace_Form()
            frm.Show()
            Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = tab
            Select Case tab
                Case 0
                    ' The D1→E1 pair is added to the custom list before the target range is set,
                    ' so "a cat" becomes "a dog".
                    SetRange(frm, "tbRngOriginalCus", ws.Range("D1"))
                    SetRange(frm, "tbRngNewCus", ws.Range("E1"))
                    Ctl(Of Button)(frm, "btnAdd").PerformClick()
                    SetRange(frm, "tbRngCustom", ws.Range("A1"))
                Case 1
                    ' Both target and replacement are chosen as "other" with free text, so each
                    ' "-" becomes "+".
                    Ctl(Of RadioButton)(frm, "rbTOther").Checked = True
                    Ctl(Of RichTextBox)(frm, "rtbTargetText").Text = "-"
                    Ctl(Of RadioButton)(frm, "rbROther").Checked = True
                    Ctl(Of RichTextBox)(frm, "rtbReplaceText").Text = "+"
                    SetRange(frm, "tbRngSpecial", ws.Range("A1"))
                Case 3
                    ' 3 leading and 4 trailing characters are kept. The 11-character number has
                    ' 11−3−4 = 4 middle characters, each replaced by "*": 138, four asterisks,
                    ' then 5678.
                    Ctl(Of RadioButton)(frm, "rbShow").Checked = True
                    CallByName(Ctl(Of Object)(frm, "nbHead"), "SetNum", CallType.Method, 3)
                    CallByName(Ctl(Of Object)(frm, "nbTail"), "SetNum", CallType.Method, 4)
                    Ctl(Of TextBox)(frm, "txtRplStr").Text = "*"
                    SetRange(frm, "tbRngPH", ws.Range("A1"))
                Case 4
                    Ctl(Of ComboBox)(frm, "cmbKeyWord").Text = "x"
                    Ctl(Of ComboBox)(frm, "cmbReplace").Text = "y"
                    ' rbAll makes every x change, so "x1x" becomes "y1y" at both ends.
                    Ctl(Of RadioButton)(frm, "rbAll").Checked = True
                    SetRange(frm, "tbRngFindType", ws.Range("A1"))
                Case 5
                    ' \d+ matches the run "12" as a single match, so it becomes one "#": "a12b" →
                    ' "a#b".
                    Ctl(Of TextBox)(frm, "tbRE").Text = "\d+"
                    Ctl(Of ComboBox)(frm, "cmbReplaceRE").Text = "#"
                    SetRange(frm, "tbRngFindRE", ws.Range("A1"))
                Case 6
                    ' No range is set for tab 6; its OK works on the active sheet's text boxes.
                    Ctl(Of RadioButton)(frm, "rbTxtKey").Checked = True
                    Ctl(Of ComboBox)(frm, "cmbTxtKey").Text = "old"
                    Ctl(Of ComboBox)(frm, "cmbTxtReplace").Text = "new"
            End Select
            ' The array is indexed by tab number, so its order must follow the tabs. Index 2
            ' (btnOkSpace) is never reached by this theory.
            Dim ok = {"btnOkCustom", "btnOkSpecial", "btnOkSpace", "btnOkPH", "btnOkType", "btnOkRE", "btnOKTF"}(tab)
            ClosingReports(Sub() Ctl(Of Button)(frm, ok).PerformClick())
        End Using
        If tab = 6 Then
            Assert.Equal(after, box.TextFrame2.TextRange.Text)
        Else
            Assert.Equal(after, CStr(ws.Range("A1").Value))
        End If
    End Sub

    <Fact>
    Public Sub SynOtherWsPastesValuesIntoTheOtherSheets()
        Dim ws = f.NewSheet(1)
        ' A1 shows the value 2 from its formula. The other sheet must get 2 as a plain value, with
        ' no formula.
        ws.Range("A1").Formula = "=1+1"
        Dim wb = CType(ws.Parent, Excel.Workbook)
        Dim other As Excel.Worksheet = wb.Worksheets.Add(After:=ws)
        ' A protected sheet refuses the paste and is not counted in the report.
        CType(wb.Worksheets.Add(After:=other), Excel.Worksheet).Protect()
        ws.Activate()
        ws.Range("A1").Select()
        Dim report As List(Of String) = Nothing
        Using frm As New Global.VelnoMex.SynOtherWs_Form()
            frm.Show()
            Dim ms = Ctl(Of Object)(frm, "MulSheet1")
            ' The sheet-choice user control sets the scope to every sheet of the current workbook.
            Ctl(Of RadioButton)(ms, "rdCurWb").Checked = True
            Ctl(Of RadioButton)(ms, "rdAllWs").Checked = True
            Ctl(Of RadioButton)(frm, "RadioButton4").Checked = True
            report = ReportsOf(Sub() Ctl(Of Button)(frm, "Button1").PerformClick())
        End Using
        Assert.Equal(2.0, CDbl(other.Range("A1").Value))
        Assert.False(CBool(other.Range("A1").HasFormula))
        ' Single fails unless exactly one report was shown. The expected text reflects that the
        ' protected sheet is left out of the count.
        Assert.Contains("共同步 1 个工作表", report.Single())
    End Sub

    <Fact>
    Public Sub CountGradeMagDeletesTheSelectedScheme()
        Dim file = IO.Path.Combine(VelnoMex.Constant.GLB.ConfigPath, "CountGrade.json")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(file))
        ' Two schemes are written before the form opens: A with 90-100 and B with 0-59. The form
        ' shows the first one's fields on opening.
        IO.File.WriteAllText(file, "[{""name"":""A"",""fields"":[""90-100""]},{""name"":""B"",""fields"":[""0-59""]}]")
        Try
            Using frm As New Global.VelnoMex.CountGradeMag_Form()
                frm.Show()
                Dim lv = Ctl(Of ListView)(frm, "ListView1")
                Assert.Equal("90-100", Ctl(Of RichTextBox)(frm, "rtFields").Text)
                ' Deleting the selected scheme removes A from the list. The file is checked
                ' afterwards, after the form is disposed, to show the change was saved.
                ClosingReports(Sub() Ctl(Of ToolStripMenuItem)(frm, "删除选中ToolStripMenuItem").PerformClick())
                Assert.Equal({"B"}, lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())
            End Using
            Assert.DoesNotContain("""A""", IO.File.ReadAllText(file))
        Finally
            ' The config file is removed even on failure, so later opens of the form do not see
            ' these schemes.
            IO.File.Delete(file)
        End Try
    End Sub

    ''' <summary>SameDel's third and fourth tabs keep the first of each repeated value within each row, or each column.</summary>
    <Fact>
    Public Sub SameDelRemovesRepeatsWithinEachRowOrColumn()
        For Each byRow In {True, False}
            ' The grid is a, b, a / a, c, c. By row, the second a in row 1 and the second c in row
            ' 2 are cleared. By column, only A2 repeats A1.
            Dim ws = f.NewSheet("a", "a")
            ws.Range("B1").Value = "b" : ws.Range("C1").Value = "a" : ws.Range("B2").Value = "c" : ws.Range("C2").Value = "c"
            Using frm As New Global.VelnoMex.SameDel_Form()
                frm.Show()
                ' Tabs 2 and 3 are the third and fourth tabs, and each has its own range box,
                ' count box and OK button.
                Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = If(byRow, 2, 3)
                SetRange(frm, If(byRow, "Textbox_rng3", "Textbox_rng4"), ws.Range("A1:C2"))
                Ctl(Of ComboBox)(frm, If(byRow, "cmbCount3", "cmbCount4")).SelectedIndex = 0
                Ctl(Of Button)(frm, If(byRow, "Button6", "Button8")).PerformClick()
            End Using
            Dim texts = {"A1", "B1", "C1", "A2", "B2", "C2"}.Select(Function(x) CStr(ws.Range(x).Value) & "").ToArray()
            Assert.Equal(If(byRow, {"a", "b", "", "a", "c", ""}, {"a", "b", "a", "", "c", "c"}), texts)
        Next
        ' The form remembers its last tab; leave it on the first, where the other SameDel test works.
        Using frm As New Global.VelnoMex.SameDel_Form()
            frm.Show()
            Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 0
            frm.Close()
        End Using
    End Sub

    ''' <summary>Amounts without a partner (equal when rounded, or a group adding up to it) are marked; on the second tab pairs share the key.</summary>
    <Fact>
    Public Sub ConditionAccountCheckMarksTheUnmatchedAmounts()
        ' A sums to 240, as the label shows. A1 pairs with B1 (100). A3 (20) pairs with B2
        ' (20.001), equal when rounded. A4 (70) pairs with B3+B4 (30+40). Only A2 (50) has no
        ' partner.
        Dim ws = f.NewSheet(100, 50, 20, 70)
        ws.Range("B1").Value = 100 : ws.Range("B2").Value = 20.001 : ws.Range("B3").Value = 30 : ws.Range("B4").Value = 40
        ws.Range("D1").Value = 5 : ws.Range("E1").Value = "x" : ws.Range("D2").Value = 5 : ws.Range("E2").Value = "y"
        ws.Range("G1").Value = 5 : ws.Range("H1").Value = "x" : ws.Range("G2").Value = 5 : ws.Range("H2").Value = "z"
        ' A cell counts as marked when its fill colour is 65535, the value of vbYellow.
        Dim marked = Function(a As String) CInt(ws.Range(a).Interior.Color) = 65535
        Using frm As New Global.VelnoMex.ConditionAccountCheck_Form()
            frm.Show()
            ' The first range goes through the box's Init and the second through SetRange. The
            ' label checked next describes the first range.
            CallByName(Ctl(Of Object)(frm, "TextboxRngExist1"), "Init", CallType.Method, ws.Range("A1:A4"))
            SetRange(frm, "TextboxRngExist2", ws.Range("B1:B4"))
            ' The picked range's label: Msg's FmtReadRangeDesc text with the row count and the sum.
            Assert.Equal("Fmt read range desc 4 240.00", Ctl(Of Label)(frm, "lbl_r1").Text)
            Ctl(Of Button)(frm, "BtAccountCheck").PerformClick()
            Assert.Equal({False, True, False, False, False, False, False, False}, {"A1", "A2", "A3", "A4", "B1", "B2", "B3", "B4"}.Select(marked).ToArray())
            Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 1
            ' On the second tab each range has an amount and a key. With NB1 = 2 and NB2 = 1, the
            ' expected marks match rows on both: D1 and G1 (5, x) pair, while D2 (y) and G2 (z)
            ' are marked.
            SetRange(frm, "TextboxRngExist3", ws.Range("D1:E2"))
            SetRange(frm, "TextboxRngExist4", ws.Range("G1:H2"))
            Ctl(Of NumericUpDown)(frm, "NB1").Value = 2
            Ctl(Of NumericUpDown)(frm, "NB2").Value = 1
            Assert.False(String.IsNullOrEmpty(Ctl(Of Label)(frm, "lbl_r3").Text))
            Ctl(Of Button)(frm, "BtAccountCheck_1").PerformClick()
            Assert.Equal({False, True, False, True}, {"D1", "D2", "G1", "G2"}.Select(marked).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub AutoFilterShowsTheRowsOfTheSelectedValue()
        ' Column A is k, a, b, a and column B is n, 1, 1, 2. Filtering by A2's "a" hides only row
        ' 3.
        Dim ws = f.NewSheet("k", "a", "b", "a")
        ws.Range("B1").Value = "n" : ws.Range("B2").Value = 1 : ws.Range("B3").Value = 1 : ws.Range("B4").Value = 2
        ws.Range("A2").Select()
        f.Run("ExcelAutoFilterTools.AutoFilterCommands", "ApplySelectionFilter")
        Assert.Equal({False, True, False}, {2, 3, 4}.Select(Function(r) CBool(ws.Rows(r).Hidden)).ToArray())
        f.Run("ExcelAutoFilterTools.AutoFilterCommands", "ClearActiveFilter")
        Assert.False(CBool(ws.Rows(3).Hidden))
        ' Each selected column filters by its own selected values.
        ws.Range("A2:B2").Select()
        f.Run("ExcelAutoFilterTools.AutoFilterCommands", "FilterEachColumnBySelection")
        ' Both columns filter together: A = a and B = 1 leaves only row 2, so row 4 (a but 2) is
        ' hidden too.
        Assert.Equal({False, True, True}, {2, 3, 4}.Select(Function(r) CBool(ws.Rows(r).Hidden)).ToArray())
        ' A single selected cell filters its column by its own value.
        f.Run("ExcelAutoFilterTools.AutoFilterCommands", "ClearActiveFilter")
        ws.Range("A3").Select()
        f.Run("ExcelAutoFilterTools.AutoFilterCommands", "FilterEachColumnBySelection")
        ' A3 holds "b", so only row 3 stays visible.
        Assert.Equal({True, False, True}, {2, 3, 4}.Select(Function(r) CBool(ws.Rows(r).Hidden)).ToArray())
    End Sub

    <Fact>
    Public Sub PictureHelperFitsAPictureToMergedCells()
        Dim ws = f.NewSheet(1)
        ws.Range("B2:C3").Merge()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "Part002d_pic.png")
        ' A 40×20 PNG is written to the temp folder as the picture to insert.
        Using bmp As New Drawing.Bitmap(40, 20) : bmp.Save(file, Drawing.Imaging.ImageFormat.Png) : End Using
        Dim t = GetType(Global.VelnoMex.ThisAddIn).Assembly.GetType("ExcelPictures.PictureHelper", True)
        Dim m = t.GetMethod("AddPictureToRange")
        ' The third parameter's enum type is reached by reflection, so its member with underlying
        ' value 1 is built with Enum.ToObject.
        Dim cellSize = [Enum].ToObject(m.GetParameters()(2).ParameterType, 1)
        Dim shp = CType(m.Invoke(Nothing, {ws.Range("B2"), file, cellSize, 0.0, 0.0, False, False, False}), Excel.Shape)
        Dim area = ws.Range("B2:C3")
        ' The precision argument rounds both sides to one decimal place. The picture must take the
        ' merged area's width, height and left edge, not its own 40×20 size.
        Assert.Equal(CDbl(area.Width), CDbl(shp.Width), 1)
        Assert.Equal(CDbl(area.Height), CDbl(shp.Height), 1)
        Assert.Equal(CDbl(area.Left), CDbl(shp.Left), 1)
        ' Over the merged area, GetPicturesInRange finds exactly the one picture just added.
        Dim inRange = CType(t.GetMethod("GetPicturesInRange").Invoke(Nothing, {area}), IEnumerable(Of Excel.Shape))
        Assert.Equal({shp.Name}, inRange.Select(Function(s) s.Name).ToArray())
    End Sub
    ''' <summary>Pumps messages until the condition holds (the panes start their browsers asynchronously).</summary>
    Private Shared Sub WaitFor(cond As Func(Of Boolean))
        ' After 10 seconds it gives up and returns with cond still false, and the caller's
        ' following asserts report the failure.
        Dim sw = Diagnostics.Stopwatch.StartNew()
        While Not cond() AndAlso sw.ElapsedMilliseconds < 10000
            Application.DoEvents() : Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>The AI pane (its first view: DeepSeek's chat page) runs code the page posts as VBA, once.</summary>
    <Fact>
    Public Sub DeepSeekPaneRunsThePostedCodeOnce()
        f.NewSheet(1)
        Dim ran As New List(Of String)
        ' Run calls are recorded by name and not executed, so the test can count how often posted
        ' code was run.
        Excel.ApplicationClass.RunHandler = Function(name As String, args As Object()) As Object
                                                ran.Add(name)
                                                Return Nothing
                                            End Function
        Try
            f.Run("VelnoMex.AIMag", "Click", True)
            Dim pane = f.AddIn.CustomTaskPanes.Cast(Of Object)().Last(Function(p) p.Control.GetType().Name = "AI_Pane")
            ' The first control in PanelMain is the view the pane opens with.
            Dim ds = Ctl(Of Panel)(pane.Control, "PanelMain").Controls(0)
            Dim wv As Object = Ctl(Of Object)(ds, "webView")
            ' The wait lasts until the browser core exists and its source is the chat site, so
            ' posting afterwards reaches the page's handler.
            WaitFor(Function() wv.CoreWebView2 IsNot Nothing AndAlso CStr(wv.CoreWebView2.Source).StartsWith("https://chat.deepseek.com"))
            ' The posted code runs only once the user confirms it; declined, it does not run.
            For Each answer In {DialogResult.Yes, DialogResult.No}
                ' For each answer, a timer sets DialogResult on the modal confirmation box with
                ' the matched title, and that closes it with this answer.
                Dim answerer As New Timer With {.Interval = 200}
                AddHandler answerer.Tick, Sub()
                                              For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Text = "确认执行").ToList() : box.DialogResult = answer : Next
                                          End Sub
                answerer.Start()
                Try
                    ' The page posts a procedure named T. PostFromPage hands it to the pane as if
                    ' the page had sent it.
                    ClosingReports(Sub() wv.CoreWebView2.PostFromPage("Sub T()" & vbLf & "End Sub"))
                Finally
                    answerer.Stop()
                End Try
            Next
            ' Yes runs it and No does not, so exactly one run is recorded. Its name ends in ".T",
            ' qualified by something before the dot.
            Assert.Equal(1, ran.Count)
            Assert.EndsWith(".T", ran(0))
            f.Run("VelnoMex.AIMag", "Click", False)
        Finally
            ' The handler is restored so later tests run macros normally.
            Excel.ApplicationClass.RunHandler = Nothing
        End Try
    End Sub

    ''' <summary>The LKE pane sends the question to the maker's server its setting names (the v3 stand-in), which adds the bot key and forwards it to the LKE stand-in; the pane shows the answer on its page.</summary>
    <Fact>
    Public Sub LkePaneShowsTheServicesAnswer()
        ' The tests' App.config points AI.LkeProxyUrl and AI.LkeSseUrl at these ports.
        Using proxy As New WebApiV3.V3Server(5180), vendor As New AIVendors.VendorServer(5181)
            Using host As New Global.VelnoMex.AI_Pane()
                host.Init()
                ' The handler is invoked by hand with Nothing arguments to switch PanelMain to the
                ' LKE view.
                host.GetType().GetMethod("lkLke_LinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(host, {Nothing, Nothing})
                Dim lke = Ctl(Of Panel)(host, "PanelMain").Controls(0)
                Dim wv As Object = Ctl(Of Object)(lke, "webView")
                WaitFor(Function() wv.CoreWebView2 IsNot Nothing)
                ' Past the licence gate: the send the page's chat command makes once the membership check passes.
                Dim client = lke.GetType().GetField("lke", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(lke)
                Dim sent As Threading.Tasks.Task(Of String) = client.SendMsg("visitor", "session", "hello")
                ' The wait covers both the task finishing and at least one message having reached
                ' the page.
                WaitFor(Function() sent.IsCompleted AndAlso CType(wv.CoreWebView2.PostedMessages, List(Of String)).Count > 0)
                ' SendMsg completes with an empty string; the answer itself reaches the page as
                ' posted messages.
                Assert.Equal("", sent.Result)
                Dim posted = CType(wv.CoreWebView2.PostedMessages, List(Of String))
                Assert.Contains(posted, Function(m) m.Contains("""reply""") AndAlso m.Contains("hello"))
                ' None of the posted messages carries the empty-key error text.
                Assert.DoesNotContain(posted, Function(m) m.Contains("bot_app_key is empty"))
            End Using
        End Using
    End Sub
End Class
