Imports System.IO
Imports System.Data
Imports VelnoMex.Constant
Imports VelnoMex.TeamWork
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Imports Xunit

Module FormAndMailEnv
    ''' <summary>Runs act; the first time a form of type F shows, answer fills it in (e.g. presses its OK).</summary>
    Function Answering(Of F As Form)(answer As Action(Of F), act As Action) As List(Of String)
        ' Add returns False for a form that was already answered, so each form instance is filled
        ' in once even though Idle keeps firing while it stays open.
        Dim done As New HashSet(Of Form)
        Dim filler As EventHandler = Sub(s, e)
                                         ' ToList takes a copy first, because answering can close
                                         ' the form and change Application.OpenForms while it is
                                         ' being enumerated.
                                         For Each d In Application.OpenForms.OfType(Of F)().ToList()
                                             ' Forms that are created but not yet visible are
                                             ' skipped and picked up on a later Idle once they
                                             ' show.
                                             If d.Visible AndAlso done.Add(d) Then answer(d)
                                         Next
                                     End Sub
        ' Idle also fires inside the nested message loop that a modal ShowDialog runs, so this
        ' handler can reach a dialog opened by act while act is still blocked on it.
        AddHandler Application.Idle, filler
        Try
            ' The list comes from Dismissing, and the tests expect it to be empty; Answering only
            ' adds the Idle hook around that call.
            Return Dismissing(act)
        Finally
            ' The handler is removed in Finally so a failing act does not leave it answering forms
            ' in later tests.
            RemoveHandler Application.Idle, filler
        End Try
    End Function

    ''' <summary>A private field of a form built in code (no designer).</summary>
    Function Fld(Of T)(obj As Object, name As String) As T
        ' GetValue reads the field from the runtime type with Instance or NonPublic, so inherited
        ' private fields are not found; a wrong name makes GetField return Nothing and the
        ' GetValue call then throws.
        Return CType(obj.GetType().GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(obj), T)
    End Function

    ''' <summary>A real SMTP server (Debian's python3-aiosmtpd, .ci/setup) delivering into a Maildir.</summary>
    Function StartSmtp(box As String) As Process
        ' The aiosmtpd Mailbox handler stores each received message in a Maildir at box, so
        ' delivered mail appears as files under box/new.
        Dim p = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m aiosmtpd -n -u -l 127.0.0.1:2525 -c aiosmtpd.handlers.Mailbox " & box) With {.UseShellExecute = False})
        ' The fixed pause gives the server time to start listening on port 2525 before any mail is
        ' sent.
        Threading.Thread.Sleep(1500)
        Return p
    End Function

    ''' <summary>A sender of the sender book pointed at the local SMTP server.</summary>
    Sub AddSender(mail As String)
        Dim senders As New List(Of MailSender)
        MailSenderHelper.ReadAllbSetting(senders)
        ' The early return keeps repeated runs from adding the same sender twice to the stored
        ' list.
        If MailSenderHelper.GetSender(senders, mail) IsNot Nothing Then Return
        senders.Add(New MailSender With {.name = "me", .mail = mail, .pwd = "pw", .smtp = "127.0.0.1", .port = "2525"})
        ' The whole list is written back, including the senders read at the start.
        MailSenderHelper.WriteAllbSetting(senders)
    End Sub
End Module

Public Class TeamWorkFormAndMailTests
    Public Sub New()
        Env.Init()
    End Sub

    <Fact>
    Sub SenderBook_AddThroughTheDialog()
        ' Creating the form and calling Show are enough to build its list before btnAdd is
        ' clicked.
        Dim frm As New EmailSenderMag_Form
        frm.Show()
        Dim shown = Answering(Of MailSender_Form)(Sub(d)
                                                       Field(Of TextBox)(d, "tbMail").Text = "book@mail.test"
                                                       Field(Of TextBox)(d, "tbPwd").Text = "secret"
                                                       ' A server and port not in the lists are added as the 自定义 links add them.
                                                       Field(Of ComboBox)(d, "cmbSmtp").SelectedIndex = Field(Of ComboBox)(d, "cmbSmtp").Items.Add("127.0.0.1")
                                                       ' Items.Add returns the new item's index, so
                                                       ' assigning it to SelectedIndex selects the value
                                                       ' just added.
                                                       Field(Of ComboBox)(d, "cmbPort").SelectedIndex = Field(Of ComboBox)(d, "cmbPort").Items.Add("2525")
                                                       Field(Of Button)(d, "Button1").PerformClick()
                                                   End Sub, Sub() Field(Of Button)(frm, "btnAdd").PerformClick())
        ' Only the first column, the address, is collected here; the stored password and server
        ' are checked through MailSenderHelper below.
        Dim rows = Field(Of ListView)(frm, "ListView1").Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToList()
        frm.Close()
        Assert.True(shown.Count = 0, String.Join(" | ", shown))
        Assert.Contains("book@mail.test", rows)
        Dim lst As New List(Of MailSender)
        MailSenderHelper.ReadAllbSetting(lst)
        Dim s = MailSenderHelper.GetSender(lst, "book@mail.test")
        ' The three values are joined into one string, so a mismatch shows all of them in a single
        ' message.
        Assert.Equal("secret|127.0.0.1|2525", s.pwd & "|" & s.smtp & "|" & s.port)
    End Sub

    <Fact>
    Sub RecipientBook_AddThroughTheDialog()
        Dim frm As New EmailRecvMag_Form
        frm.Show()
        Dim shown = Answering(Of MailRever_Form)(Sub(d)
                                                      Fld(Of TextBox)(d, "txtName").Text = "王五"
                                                      Fld(Of TextBox)(d, "txtMail").Text = "ww@mail.test"
                                                      Fld(Of ComboBox)(d, "cbGroup").Text = "财务"
                                                      ' The confirm button is found by its caption, and
                                                      ' First throws if no button has that text.
                                                      d.Controls.OfType(Of Button)().First(Function(b) b.Text = "确定").PerformClick()
                                                  End Sub, Sub() Field(Of Button)(frm, "btnAdd").PerformClick())
        ' Each row becomes name|mail|group from the first three columns, which is the form the
        ' assertion below compares.
        Dim rows = Field(Of ListView)(frm, "ListView1").Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.SubItems(1).Text & "|" & i.SubItems(2).Text).ToList()
        frm.Close()
        Assert.True(shown.Count = 0, String.Join(" | ", shown))
        Assert.Contains("王五|ww@mail.test|财务", rows)
        Dim lst As New List(Of MailRecver)
        MailRecverHelper.ReadAllbSetting(lst)
        Assert.Contains(lst, Function(r) r.name = "王五" AndAlso r.mail = "ww@mail.test" AndAlso r.group = "财务")
    End Sub

    <Fact>
    Sub SplitMail_OneMailPerRow_ThroughSmtp()
        Dim box = Path.Combine(Root, "splitbox")
        Dim smtp = StartSmtp(box)
        Try
            AddSender("hr@mail.test")
            ' A fresh workbook is activated so the pane works on it, and the sheet looked up after
            ' DoInit is taken from this active workbook.
            GLB.xlApp.Workbooks.Add().Activate()
            Dim pane As New EmailSplit_Pane
            Dim host As New Form
            host.Controls.Add(pane)
            host.Show()
            pane.DoInit()
            Field(Of VelnoMex.Component.TextBox_Num)(pane, "TextBox_Num1").SetNum(0)
            Dim ws = CType(GLB.xlApp.ActiveWorkbook.Worksheets("邮件拆分发送"), Excel.Worksheet)
            ' Both rows use the sender address that AddSender registered, so each mail goes
            ' through the local server.
            ws.Range("A3:G3").Value = New Object() {"hr@mail.test", "zs@mail.test", "", "", "工资条", "本月工资", "张三"}
            ws.Range("A4:G4").Value = New Object() {"hr@mail.test", "ls@mail.test", "", "", "工资条", "本月工资", "李四"}
            ' Button1 sends one mail per data row, starting at row 3.
            Dim shown = Dismissing(Sub() Field(Of Button)(pane, "Button1").PerformClick())
            host.Close()
            ' Column N of each data row is expected to read 已发送 after its mail has gone out.
            Assert.Equal("已发送|已发送", CStr(ws.Range("N3").Value) & "|" & CStr(ws.Range("N4").Value))
            Dim sent = Directory.GetFiles(Path.Combine(box, "new")).Select(Function(f) File.ReadAllText(f)).ToList()
            Assert.Equal(2, sent.Count)
            ' Only the first row's message is required to mention .xlsx; the second is matched by
            ' recipient alone.
            Assert.Single(sent, Function(m) m.Contains("zs@mail.test") AndAlso m.Contains(".xlsx"))
            Assert.Single(sent, Function(m) m.Contains("ls@mail.test"))
        Finally
            ' Kill runs in Finally, so the server stops and port 2525 is freed even when an
            ' assertion fails.
            smtp.Kill()
        End Try
    End Sub

    <Fact>
    Sub SmsKeySettings_SavedAndReadBack()
        Dim frm As New SmsKeySetting_Form
        frm.Show()
        Field(Of TextBox)(frm, "TextBox1").Text = "id2"
        Field(Of TextBox)(frm, "TextBox2").Text = "sec2"
        Field(Of Button)(frm, "Button1").PerformClick()
        ' The two boxes are stored as one registry value, id and secret joined by a comma, e.g.
        ' "id2,sec2".
        Assert.Equal("id2,sec2", VelnoMex.RegistryHelper.GetValue("SmsSend", "AliyunAccessKey", ""))
        ' A second instance checks that the values are loaded back from the registry when a form
        ' opens, not kept from the first form.
        Dim again As New SmsKeySetting_Form
        again.Show()
        Assert.Equal("id2", Field(Of TextBox)(again, "TextBox1").Text)
        Assert.Equal("sec2", Field(Of TextBox)(again, "TextBox2").Text)
        again.Close()
    End Sub

    <Fact>
    Sub PhoneBook_SaveReopenWriteNumbers()
        Dim frm As New PhoneBook_Form
        frm.Show()
        ' Rows go straight into the backing DataTable as name then number, bypassing grid editing.
        Fld(Of DataTable)(frm, "table").Rows.Add("赵六", "13900000001")
        frm.SaveBook()
        frm.Close()
        Dim again As New PhoneBook_Form
        again.Show()
        Dim grid = Fld(Of DataGridView)(again, "grid")
        ' First throws if the saved row was not reloaded by the new form.
        Dim row = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "赵六")
        grid.ClearSelection()
        row.Selected = True
        Dim ws = CType(GLB.xlApp.Workbooks.Add().Worksheets(1), Excel.Worksheet)
        ' C5 is made the selection so WriteSelected has a target cell, and the assertion reads
        ' that same cell.
        ws.Range("C5").Select()
        again.WriteSelected()
        again.Close()
        Assert.Equal("13900000001", CStr(ws.Range("C5").Value))
    End Sub

    <Fact>
    Sub Account_ShowsTheSignedInUser()
        SignIn("tw_acc")
        ' Single throws if the callback opened no account form or more than one.
        Dim shown = Dismissing(Sub() CallBack.btn_MyAccount_act(New Ctl("btn_MyAccount")))
        Dim frm = Application.OpenForms.OfType(Of MyAccountForm)().Single()
        Dim name = Field(Of Label)(frm, "LabeluserName").Text
        frm.Close()
        Assert.True(shown.Count = 0, String.Join(" | ", shown))
        Assert.Equal("tw_acc", name)
    End Sub
    ''' <summary>
    ''' host is returned ByRef so the caller can close the form that holds the pane.
    ''' </summary>
    Private Function ShowFilePane(dir As String, ByRef host As Form) As FilePane
        Dim pane As New FilePane
        host = New Form
        host.Controls.Add(pane)
        host.Show()
        Field(Of ToolStripComboBox)(pane, "toolStripComboBox1").Text = dir
        ' The button is clicked after the path is typed, and the tests expect the list to show
        ' that folder's entries afterwards.
        Field(Of ToolStripButton)(pane, "toolStripButton7").PerformClick()
        Return pane
    End Function

    Private Function Names(pane As FilePane) As String
        ' Names are sorted before joining so the assertions do not depend on the list's display
        ' order, e.g. "a.xlsx,b.txt,sub".
        Return String.Join(",", Field(Of ListView)(pane, "listView1").Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(x) x))
    End Function

    <Fact>
    Sub FilePane_BrowseFilterThenOpenAWorkbook()
        Dim dir = Path.Combine(Root, "pane1")
        Directory.CreateDirectory(Path.Combine(dir, "sub"))
        Dim wb = GLB.xlApp.Workbooks.Add()
        ' The workbook is saved through Excel so it is a real .xlsx, then closed so the pane can
        ' open it again.
        wb.SaveAs(Path.Combine(dir, "a.xlsx")) : wb.Close()
        File.WriteAllText(Path.Combine(dir, "b.txt"), "x")
        Dim host As Form = Nothing
        Dim pane = ShowFilePane(dir, host)
        Dim listed = Names(pane)
        ' 显示 turns the filter on: the checked ".xls.xlsx" entry keeps only Excel files.
        Field(Of ToolStripSplitButton)(pane, "tsMenu").PerformButtonClick()
        Dim filtered = Names(pane)
        ' 打开 opens a workbook in the host.
        Field(Of ListView)(pane, "listView1").Items(0).Selected = True
        Dismissing(Sub() Field(Of ToolStripMenuItem)(pane, "打开ToolStripMenuItem1").PerformClick())
        host.Close()
        ' The unfiltered listing includes the subfolder and the text file as well as the workbook.
        Assert.Equal("a.xlsx,b.txt,sub", listed)
        Assert.Equal("a.xlsx", filtered)
        Assert.Contains(GLB.xlApp.Workbooks.Cast(Of Excel.Workbook)(), Function(w) w.Name = "a.xlsx")
    End Sub

    <Fact>
    Sub FilePane_RenameAFile()
        Dim dir = Path.Combine(Root, "pane2")
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "old.txt"), "x")
        Dim host As Form = Nothing
        Dim pane = ShowFilePane(dir, host)
        ' Selecting the item is what tells the rename command which file to act on.
        Field(Of ListView)(pane, "listView1").Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "old.txt").Selected = True
        Dim shown = Answering(Of FormRename)(Sub(d)
                                                  d.TextBox1.Text = "new.txt"
                                                  ' Setting DialogResult to OK closes the modal rename
                                                  ' dialog and reports OK to the code that opened it.
                                                  d.DialogResult = DialogResult.OK
                                              End Sub, Sub() Field(Of ToolStripMenuItem)(pane, "ToolStripMenuItemRename").PerformClick())
        Dim listed = Names(pane)
        host.Close()
        Assert.True(shown.Count = 0, String.Join(" | ", shown))
        Assert.True(File.Exists(Path.Combine(dir, "new.txt")))
        ' The list holds only the new name, so the old entry is gone after the rename.
        Assert.Equal("new.txt", listed)
    End Sub
End Class
