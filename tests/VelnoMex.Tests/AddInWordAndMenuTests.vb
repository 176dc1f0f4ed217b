Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports Word = Microsoft.Office.Interop.Word

''' <summary>001's Word template fill, help menu and settings form, in the shared stand-in host.</summary>
<Collection("AddIn")>
Public Class AddInWordAndMenuTests
    ''' <summary>
    ''' The fixture xUnit injects for the "AddIn" collection; every test here reaches the host, new
    ''' sheets and Run through it, and xUnit runs one collection's tests one at a time, so they
    ''' share a single application state without overlapping.
    ''' </summary>
    Private ReadOnly f As AddInFixture

    Public Sub New(fixture As AddInFixture)
        f = fixture
    End Sub

    ''' <summary>The bookmarks of a saved .docx, each as name=text.</summary>
    Private Shared Function BookmarksOf(file As String) As String()
        ' Each call starts its own Word instance and quits it, so it can read a file that a form
        ' has just saved and closed.
        Dim word As New Word.ApplicationClass
        Dim doc = word.Documents.Open(file)
        ' ToArray reads every name and text while the document is still open, because Quit on the
        ' next line ends the instance that a lazy query would need later.
        Dim marks = doc.Bookmarks.Cast(Of Word.Bookmark)().Select(Function(b) b.Name & "=" & b.Range.Text).ToArray()
        word.Quit()
        Return marks
    End Function

    ''' <summary>Runs the click while every message box that opens (the tools' reports, on whichever thread) is closed as soon as it shows.</summary>
    Private Shared Sub ClickClosingBoxes(click As Action)
        ' Polls every 100 ms; a Windows Forms timer ticks only while this thread pumps messages,
        ' which a modal box shown during click() does, so the box that blocks the click is the one
        ' that gets closed.
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    ' The box is matched by its type name because that type is not
                                    ' referenced here; ToList copies the list first, since closing
                                    ' a form changes Application.OpenForms.
                                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm").ToList()
                                        ' BeginInvoke runs Close on the thread that owns the box,
                                        ' so boxes shown on another thread close too; a box
                                        ' without a handle yet is skipped and caught on a later
                                        ' tick.
                                        If box.IsHandleCreated Then box.BeginInvoke(New MethodInvoker(AddressOf box.Close))
                                    Next
                                End Sub
        closer.Start()
        Try
            click()
        Finally
            ' Stopped in Finally, so a click that throws does not leave the timer closing later
            ' tests' boxes.
            closer.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub GenWordFillsTheTemplateBookmarksFromTheWorkbook()
        ' Column A gets "x", " 张三 " and "男" in A1:A3, which the A2 and A3 bookmarks read; the
        ' padded name shows the fill trims, since the expected text has no spaces.
        Dim ws = f.NewSheet("x", " 张三 ", "男")
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "AddIn3_GenWord")
        IO.Directory.CreateDirectory(dir)
        Dim tpl = IO.Path.Combine(dir, "offer.docx")
        Dim outDir = IO.Path.Combine(dir, "out")
        ' Clearing the output folder ensures the offer_1.docx opened later comes from this run and
        ' not an earlier one.
        If IO.Directory.Exists(outDir) Then IO.Directory.Delete(outDir, True)
        ' The template: "姓名：XX，性别：YY。" with XX and YY under bookmarks that name the sheet and cells A2 and A3 (Word
        ' deletes a bookmark whose text is replaced, so the fill must not lose its place among them).
        Dim word As New Word.ApplicationClass
        Dim doc = word.Documents.Add()
        doc.Range(0, 0).Text = "姓名：XX，性别：YY。"
        ' Character offsets: "姓名：" takes 0–2, so 3–5 covers "XX"; "，性别：" takes 5–8, so 9–11 covers
        ' "YY".
        doc.Bookmarks.Add("BM4T" & ws.Name & "_A2_1", doc.Range(3, 5))
        doc.Bookmarks.Add("BM4T" & ws.Name & "_A3_1", doc.Range(9, 11))
        doc.SaveAs(tpl)
        word.Quit()
        Using frm As New Global.VelnoMex.GenWord_Form()
            frm.Show()
            Ctl(Of TextBox)(frm, "TextBoxWord").Text = tpl
            Ctl(Of TextBox)(frm, "tbPath").Text = outDir
            ' The first click does the fill and writes offer_1.docx into the output folder.
            ClickClosingBoxes(Sub() Ctl(Of Button)(frm, "Button1").PerformClick())
            ' A run while another program holds the output open is told that the save failed.
            Using IO.File.Open(IO.Path.Combine(outDir, "offer_1.docx"), IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None)
                ' Single() fails unless the second run shows exactly one report, and that report
                ' must start with the save-failed message.
                Assert.StartsWith("保存Word失败:", ReportsOf(Sub() Ctl(Of Button)(frm, "Button1").PerformClick()).Single())
            End Using
            frm.Close()
        End Using
        word = New Word.ApplicationClass
        doc = word.Documents.Open(IO.Path.Combine(outDir, "offer_1.docx"))
        Dim text = doc.Range().Text
        Dim marks = doc.Bookmarks.Count
        word.Quit()
        ' Word's whole-document text ends with the last paragraph mark, hence the trailing vbCr;
        ' zero bookmarks means the fill left none behind in the output.
        Assert.Equal("姓名：张三，性别：男。" & vbCr, text)
        Assert.Equal(0, marks)
    End Sub

    <Fact>
    Public Sub GenWordHasBookmarksMadeInATemplateThatHasNone()
        Dim tpl = IO.Path.Combine(IO.Path.GetTempPath(), "AddIn3_AddBookmarks.docx")
        Dim word As New Word.ApplicationClass
        Dim doc = word.Documents.Add()
        ' The same placeholder appears twice, so the marking must give the two runs different
        ' bookmark names.
        doc.Range(0, 0).Text = "姓名：____name____，____name____。"
        doc.SaveAs(tpl)
        word.Quit()
        ' GenWord_Form hands a template without BM4T bookmarks to AddBookmarks_Form, whose worker marks each ____x____
        ' run, saves the template, reports and closes the dialog.
        Using frm As New Global.VelnoMex.GenWord_Form()
            frm.Show()
            Ctl(Of TextBox)(frm, "TextBoxWord").Text = tpl
            ' The assertion reads the template itself, since the added bookmarks are saved into
            ' it, not into the output folder.
            Ctl(Of TextBox)(frm, "tbPath").Text = IO.Path.GetTempPath()
            ClickClosingBoxes(Sub() Ctl(Of Button)(frm, "Button1").PerformClick())
        End Using
        ' Both bookmarks cover the unchanged placeholder text, and their names differ only in the
        ' suffix the assertion lists.
        Assert.Equal({"_name_一=____name____", "_name_2=____name____"}, BookmarksOf(tpl))
    End Sub

    <Fact>
    Public Sub AddBookmarksMarksAPlaceholderThatBeginsTheParagraph()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "AddIn3_AddBookmarksFirst.docx")
        Dim word As New Word.ApplicationClass
        Dim doc = word.Documents.Add()
        ' The placeholder sits at offset 0, the edge case in the test's name.
        doc.Range(0, 0).Text = "____sign____（签字）"
        doc.SaveAs(file)
        word.Quit()
        word = New Word.ApplicationClass
        ' A fresh Word instance, because the one above has quit; myDoc is set before the dialog
        ' shows, since the worker acts on that document.
        Using frm As New Global.VelnoMex.AddBookmarks_Form With {.myDoc = word.Documents.Open(file)}
            ' ShowDialog returns once the worker closes the dialog; meanwhile the timer closes its
            ' report box.
            ClickClosingBoxes(Sub() frm.ShowDialog())
        End Using
        ' Quitting here ends the instance whose document the form used.
        word.Quit()
        Assert.Equal({"_sign_一=____sign____"}, BookmarksOf(file))
    End Sub

    <Fact>
    Public Sub DelBookmarksDeletesTheFillBookmarksAndSavesTheDocument()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "AddIn3_DelBookmarks.docx")
        Dim word As New Word.ApplicationClass
        Dim doc = word.Documents.Add()
        doc.Range(0, 0).Text = "甲乙丙"
        ' One bookmark with the BM4T prefix and one without; only the first should be deleted.
        doc.Bookmarks.Add("BM4T_A1_1", doc.Range(0, 1))
        doc.Bookmarks.Add("keep", doc.Range(1, 2))
        doc.SaveAs(file)
        word.Quit()
        word = New Word.ApplicationClass
        ' As GenWord_Form's 删除书签 link hands it the document it opened; its worker deletes, saves, reports and closes it.
        Using frm As New Global.VelnoMex.DelBookmarks_Form With {.myDoc = word.Documents.Open(file)}
            ClickClosingBoxes(Sub() frm.ShowDialog())
        End Using
        word.Quit()
        word = New Word.ApplicationClass
        doc = word.Documents.Open(file)
        ' Read from a new instance, so the names come from the saved file and not from the edited
        ' document in memory.
        Dim names = doc.Bookmarks.Cast(Of Word.Bookmark)().Select(Function(b) b.Name).ToArray()
        word.Quit()
        Assert.Equal({"keep"}, names)
    End Sub

    <Fact>
    Public Sub WordSheetNameManagerSavesTheEditedShortNames()
        ' The real per-user settings file; its bytes are kept so Finally can put it back, or
        ' delete it if it did not exist.
        Dim store = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "AuditTemplate", "WordSheetNameConfig.settings")
        Dim saved = If(IO.File.Exists(store), IO.File.ReadAllBytes(store), Nothing)
        Dim item As New Global.VelnoMex.WordSheetNameItem With {.name = "报表"}
        ' One scheme that maps Sheet1 to AA, so the manager has a row to edit.
        item.SheetNameMap.Add("Sheet1", "AA")
        Global.VelnoMex.WordSheetNameConfiger.SaveConfig(New List(Of Global.VelnoMex.WordSheetNameItem) From {item})
        Try
            Using gen As New Global.VelnoMex.GenWord_Form()
                gen.Show()
                ' GenWord_Form's 对象管理 button opens the manager.
                Ctl(Of ToolStripButton)(gen, "ToolStripButton3").PerformClick()
                ' Single() also checks that the button opened exactly one manager.
                Dim mag = Application.OpenForms.OfType(Of Global.VelnoMex.WordSheetNameMag_Form)().Single()
                ' The scheme is selected first; row 0, cell 1 of the grid is where the test
                ' expects Sheet1's short name, changed here from AA to BB.
                Ctl(Of ListView)(mag, "ListView1").Items(0).Selected = True
                Ctl(Of DataGridView)(mag, "DataGridView1").Rows(0).Cells(1).Value = "BB"
                ' The manager's save reports in a box, which is closed so the click returns.
                ClickClosingBoxes(Sub() Ctl(Of ToolStripButton)(mag, "ToolStripButton1").PerformClick())
                mag.Close()
            End Using
            Dim ls As New List(Of Global.VelnoMex.WordSheetNameItem)
            ' Reading the file back shows the edit reached disk, not just the form.
            Global.VelnoMex.WordSheetNameConfiger.ReadConfig(ls)
            Assert.Equal("BB", ls.Single().SheetNameMap("Sheet1"))
        Finally
            ' Runs even when the assertion fails, so other tests and the user see the settings as
            ' they were.
            If saved Is Nothing Then IO.File.Delete(store) Else IO.File.WriteAllBytes(store, saved)
        End Try
    End Sub

    <Fact>
    Public Sub FastInputAddDialogPutsTheTypedEntriesInTheMenu()
        f.Host.Click("btn_FastInput_StopLoadScript")
        ' Application.Idle fires once the modal dialog's loop goes idle, so the handler fills and
        ' confirms the dialog after it opens; ToList copies the list, because OK closes the
        ' dialog.
        Dim answer As EventHandler = Sub(s, e)
                                         For Each dlg In Application.OpenForms.OfType(Of Global.VelnoMex.FastInputAdd_Form)().ToList()
                                             Ctl(Of TextBox)(dlg, "txtItems").Lines = {"甲", "乙"}
                                             Ctl(Of Button)(dlg, "btnOK").PerformClick()
                                         Next
                                     End Sub
        AddHandler Application.Idle, answer
        Try
            f.Host.Click("btn_FastInputAdd")
        Finally
            ' Removed in Finally, so later tests' idle loops do not answer dialogs of this type.
            RemoveHandler Application.Idle, answer
        End Try
        ' Reads the ribbon XML of the dmFastInput menu and takes, in order, the labels of the
        ' elements whose id starts with btnFastInputItem.
        Dim labels = f.Host.Ribbon.Content(f.Host.Ribbon.Find("dmFastInput")).Elements().Where(Function(x) CStr(x.Attribute("id")).StartsWith("btnFastInputItem")).Select(Function(x) CStr(x.Attribute("label"))).ToArray()
        ' The same button is clicked again after the menu has been read, as it was at the start.
        f.Host.Click("btn_FastInput_StopLoadScript")
        Assert.Equal({"甲", "乙"}, labels)
    End Sub

    <Fact>
    Public Sub InputListManagerAddsAListThatTheSwitchPutsOnTheSheet()
        Dim ws = f.NewSheet("x")
        ' The selection is the address the manager records for the new list.
        ws.Range("C1:C3").Select()
        Dim store = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "VelnoMex", "InputLists.txt")
        ' With no stored file, Initialize starts the service with no lists.
        If IO.File.Exists(store) Then IO.File.Delete(store)
        f.Run("VelnoMex.InputListService", "Initialize")
        ' Opened as the ribbon's 列表管理 opens it (past the licence gate); the selection is its address.
        Using frm As New Global.VelnoMex.InputListManager_Form()
            frm.Show()
            Ctl(Of TextBox)(frm, "txtEntries").Text = "是,否"
            Ctl(Of Button)(frm, "btnAdd").PerformClick()
        End Using
        ' Switching on should give C3, inside C1:C3, a list validation rule; switching off should
        ' take it away, leaving type 0.
        f.Run("VelnoMex.InputListService", "ToggleInputCheckAndList", True)
        Dim type = ws.Range("C3").Validation.Type
        f.Run("VelnoMex.InputListService", "ToggleInputCheckAndList", False)
        Dim taken = ws.Range("C3").Validation.Type
        ' The store holds one line: the address, a tab, then the entries as typed.
        Dim saved = IO.File.ReadAllText(store)
        IO.File.Delete(store)
        ' Deleting the file and initializing again leaves no list for later tests.
        f.Run("VelnoMex.InputListService", "Initialize")
        Assert.Equal(CInt(Microsoft.Office.Interop.Excel.XlDVType.xlValidateList), type)
        Assert.Equal("C1:C3" & vbTab & "是,否", saved.Trim())
        Assert.Equal(0, taken)
    End Sub

    <Fact>
    Public Sub GenWordLoadsTheShortNamesOfTheSchemePicked()
        Dim ws = f.NewSheet("x")
        Dim store = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "AuditTemplate", "WordSheetNameConfig.settings")
        Dim saved = If(IO.File.Exists(store), IO.File.ReadAllBytes(store), Nothing)
        Dim schemes As New List(Of Global.VelnoMex.WordSheetNameItem)
        ' Two schemes, 甲 and 乙, each mapping the new sheet to its own name plus "表", so the loaded
        ' value shows which scheme was picked.
        For Each n In {"甲", "乙"}
            Dim item As New Global.VelnoMex.WordSheetNameItem With {.name = n}
            item.SheetNameMap.Add(ws.Name, n & "表")
            schemes.Add(item)
        Next
        Global.VelnoMex.WordSheetNameConfiger.SaveConfig(schemes)
        ' The selection dialog is modal, so a timer answers it: index 1 picks the second scheme,
        ' 乙, then OK.
        Dim pick As New Timer With {.Interval = 100}
        AddHandler pick.Tick, Sub()
                                  For Each dlg In Application.OpenForms.OfType(Of Global.VelnoMex.WordSheetNameSelect_Form)().ToList()
                                      Ctl(Of ListBox)(dlg, "ListBox1").SelectedIndex = 1
                                      Ctl(Of Button)(dlg, "btnOK").PerformClick()
                                  Next
                              End Sub
        Try
            Using gen As New Global.VelnoMex.GenWord_Form()
                gen.Show()
                pick.Start()
                ' GenWord_Form's 获取配置 button.
                Ctl(Of ToolStripButton)(gen, "ToolStripButton2").PerformClick()
                ' Stopped once the click returns; Finally stops it again in case an assertion
                ' throws before this line.
                pick.Stop()
                Dim grid = Ctl(Of DataGridView)(gen, "DataGridView1")
                Assert.Equal(ws.Name, CStr(grid.Rows(0).Cells(0).Value))
                ' "乙表" comes only from the second scheme, so the pick reached the grid.
                Assert.Equal("乙表", CStr(grid.Rows(0).Cells(1).Value))
            End Using
        Finally
            pick.Stop()
            If saved Is Nothing Then IO.File.Delete(store) Else IO.File.WriteAllBytes(store, saved)
        End Try
    End Sub

    <Fact>
    Public Sub HelpMenuHandsItsPageAddressToTheShell()
        ' Mono's Process.Start first runs a file standing under the address's own name below the current folder (its
        ' browser hand-off is never reached under Mono 6.8), so a script standing there records what the menu opened.
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "AddIn3_Help")
        Dim url = "http://www.tools-site.example/readme.html"
        ' Collapsing the double slash turns the address into a path of folders under dir, ending
        ' in the page's file name, where the script is written.
        Dim script = IO.Path.Combine(dir, url.Replace("//", "/"))
        Dim opened = IO.Path.Combine(dir, "opened.txt")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(script))
        IO.File.Delete(opened)
        ' The script writes the path it was called by ($0) to opened.txt.
        IO.File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo ""$0"" > """ & opened & """" & vbLf)
        ' Made executable, since the shell only runs files that have the execute bit.
        Process.Start("chmod", "+x """ & script & """").WaitForExit()
        Dim cwd = Environment.CurrentDirectory
        ' The lookup is relative to the current folder, so it is moved to dir and put back in
        ' Finally.
        Environment.CurrentDirectory = dir
        Try
            f.Host.Click("btnHelpBookReadme")
            ' The click can return before the script runs; this waits up to 5 s for a non-empty
            ' record.
            Threading.SpinWait.SpinUntil(Function() IO.File.Exists(opened) AndAlso New IO.FileInfo(opened).Length > 0, 5000)
        Finally
            Environment.CurrentDirectory = cwd
        End Try
        ' The script saw itself called by dir joined with the address as given, double slash
        ' included, which is what the menu passed.
        Assert.Equal(IO.Path.Combine(dir, url), IO.File.ReadAllText(opened).Trim())
    End Sub

    <Fact>
    Public Sub AboutUsOpensTheSettingsFormOnItsAboutPanel()
        f.Host.Click("btnHelpBookUs")
        ' Single() checks that the button opened exactly one settings form.
        Dim frm = Application.OpenForms.OfType(Of Global.VelnoMex.Setting_Form)().Single()
        Dim tab = Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex
        ' Closed before the assertion, so a failure does not leave the form open for later tests.
        frm.Close()
        ' Tab index 2 is the panel this button should open.
        Assert.Equal(2, tab)
    End Sub
End Class
