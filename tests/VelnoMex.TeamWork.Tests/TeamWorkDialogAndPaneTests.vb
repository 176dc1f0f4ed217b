Imports System.IO
Imports System.Collections
Imports System.Reflection
Imports VelnoMex.Constant
Imports VelnoMex.TeamWork
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Helpers that let a test answer modal dialogs and message boxes from Application.Idle while the
''' code under test waits inside them.
''' </summary>
Module DialogAndPaneEnv
    ''' <summary>
    ''' Runs act; the topmost modal form or message box is handed to reply, which answers it
    ''' (returns True) or not; those not answered are noted and closed.
    ''' </summary>
    Function Replying(reply As Func(Of Form, Boolean), act As Action) As List(Of String)
        ' Collects "title: message" for every dialog the reply function declined. Tests assert the
        ' list is empty, or that it holds just the warning they expect.
        Dim seen As New List(Of String)
        Dim h As EventHandler = Sub(s, e)
                                    ' Only the topmost dialog takes input: one shown from another's button comes later.
                                    Dim f = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Visible AndAlso (x.Modal OrElse x.GetType().Name.Contains("MessageBox")))
                                    ' A dialog whose DialogResult is already set has been answered
                                    ' and is waiting to close, so it is left alone and not
                                    ' answered twice.
                                    If f Is Nothing OrElse f.DialogResult <> DialogResult.None Then Return
                                    If reply(f) Then
                                        ' A message wakes the dialog's loop, which then sees its answer.
                                        f.BeginInvoke(New MethodInvoker(Sub()
                                                                        End Sub))
                                        Return
                                    End If
                                    ' Only message boxes have the msgbox_text field. For other
                                    ' forms the null-conditional gives Nothing, so only the title
                                    ' is recorded.
                                    seen.Add(f.Text & ": " & CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(f)))
                                    ' Closing an unanswered dialog ends its modal loop, so act can
                                    ' return instead of hanging.
                                    f.Close()
                                End Sub
        ' The handler runs only while act runs. Removing it in Finally keeps a failed act from
        ' answering dialogs in later calls.
        AddHandler Application.Idle, h
        Try
            act()
        Finally
            RemoveHandler Application.Idle, h
        End Try
        Return seen
    End Function

    ''' <summary>Answers Mono's open-file or folder dialog (a CommonDialog's form) with path, through its own OK button.</summary>
    Function PickPath(f As Form, path As String) As Boolean
        ' Returns False for any other form, so it can be chained with OrElse to other answers. The
        ' dialog component is reached through the form's owner field.
        If f.GetType().Name <> "DialogForm" Then Return False
        Dim bf = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim owner = f.GetType().GetField("owner", bf).GetValue(f)
        If TypeOf owner Is FolderBrowserDialog Then
            CType(owner, FolderBrowserDialog).SelectedPath = path
            CType(GetType(FolderBrowserDialog).GetField("okButton", bf).GetValue(owner), Button).PerformClick()
        Else
            ' For a file dialog, the path is typed into the file name box and the open/save button
            ' is clicked, as a user would.
            CType(GetType(FileDialog).GetField("fileNameComboBox", bf).GetValue(owner), ComboBox).Text = path
            CType(GetType(FileDialog).GetField("openSaveButton", bf).GetValue(owner), Button).PerformClick()
        End If
        Return True
    End Function

    ''' <summary>Answers the message box whose text holds part with result.</summary>
    Function AnswerBox(f As Form, part As String, result As DialogResult) As Boolean
        ' OrElse reads msgbox_text only from message-box forms, which have that field. Any other
        ' form, or a box without the given text, returns False.
        If Not f.GetType().Name.Contains("MessageBox") OrElse Not CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)).Contains(part) Then Return False
        ' Setting DialogResult on a modal form ends its ShowDialog with this result once the loop
        ' wakes.
        f.DialogResult = result
        Return True
    End Function

    ''' <summary>The cloud pane of a signed-in user, shown once its cloud list holds the files uploaded first.</summary>
    Function ShowCloudPane(user As String, host As Form, ParamArray files() As String) As CloudFilePane
        ' Signs in first, so the uploads go to this user's cloud folder under keys of the form
        ' user/云端文件夹/file name.
        SignIn(user)
        Dim ctl As New OSSControl()
        For Each f In files
            OSSControl.UpdataObject(user & "/云端文件夹/" & Path.GetFileName(f), f)
        Next
        Dim pane As New CloudFilePane
        host.Controls.Add(pane)
        host.Show()
        Dim lv = Field(Of ListView)(pane, "lvCloundFolder")
        Dim until = DateTime.Now.AddSeconds(10)
        ' The loop pumps messages while the pane fills its list. After 10 seconds it gives up, and
        ' the test's own asserts then fail.
        While lv.Items.Count < files.Length AndAlso DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Return pane
    End Function

    ''' <summary>
    ''' Selects every item whose text equals the given text and clears all the others, so items with
    ''' the same text are all selected.
    ''' </summary>
    Sub SelectOnly(lv As ListView, text As String)
        For Each i As ListViewItem In lv.Items
            i.Selected = (i.Text = text)
        Next
    End Sub
End Module

Public Class TeamWorkDialogAndPaneTests
    Public Sub New()
        ' xUnit makes a new instance for each test, so Env.Init runs before every test.
        Env.Init()
    End Sub

    <Fact>
    Sub CloudPane_RenameAFile()
        Dim f = Path.Combine(Root, "old-name.txt")
        File.WriteAllText(f, "r")
        Using host As New Form
            Dim pane = ShowCloudPane("tw_ren", host, f)
            Dim lv = Field(Of ListView)(pane, "lvCloundFolder")
            SelectOnly(lv, "old-name.txt")
            ' answered lets the reply accept the rename dialog only once.
            Dim answered = False
            Dim shown = Replying(Function(d)
                                     ' Answered once: if it asked again, it would be closed (cancelled).
                                     If TypeOf d IsNot ReNameInput OrElse answered Then Return False
                                     answered = True
                                     CType(d, ReNameInput).TextBox1.Text = "new-name.txt"
                                     d.DialogResult = DialogResult.OK
                                     Return True
                                 End Function, Sub() Field(Of ToolStripMenuItem)(pane, "ToolStripMenuItemRename").PerformClick())
            ' On failure the message lists every dialog that came up unanswered.
            Assert.True(shown.Count = 0, String.Join(" | ", shown))
            Assert.Contains(lv.Items.Cast(Of ListViewItem)(), Function(i) i.Text = "new-name.txt")
        End Using
        ' The cloud is checked after the host form is disposed. The new key must exist and the old
        ' one must be gone.
        Assert.True(OSSControl.DoseObjectExits("tw_ren/云端文件夹/new-name.txt"))
        Assert.False(OSSControl.DoseObjectExits("tw_ren/云端文件夹/old-name.txt"))
    End Sub

    <Fact>
    Sub CloudPane_RenameToAnEmptyName_KeepsTheCloudFile()
        Dim f = Path.Combine(Root, "keep-name.txt")
        File.WriteAllText(f, "k")
        Using host As New Form
            Dim pane = ShowCloudPane("tw_ren2", host, f)
            SelectOnly(Field(Of ListView)(pane, "lvCloundFolder"), "keep-name.txt")
            Dim answered = False
            Dim shown = Replying(Function(d)
                                     If TypeOf d IsNot ReNameInput OrElse answered Then Return False
                                     answered = True
                                     CType(d, ReNameInput).TextBox1.Text = ""
                                     d.DialogResult = DialogResult.OK
                                     Return True
                                 End Function, Sub() Field(Of ToolStripMenuItem)(pane, "ToolStripMenuItemRename").PerformClick())
            ' The local file cannot be moved onto its folder: the user is told, and the cloud is left as it was.
            Assert.True(shown.Count = 1 AndAlso shown(0).StartsWith("重命名错误"), String.Join(" | ", shown))
        End Using
        ' The local copy is still under OSSControl.LocalDirectory, in the user and cloud-folder
        ' path.
        Assert.True(File.Exists(Path.Combine(OSSControl.LocalDirectory, "tw_ren2", "云端文件夹", "keep-name.txt")))
        Assert.True(OSSControl.DoseObjectExits("tw_ren2/云端文件夹/keep-name.txt"))
    End Sub

    <Fact>
    Sub CloudPane_SaveAsIntoAFolder()
        Dim f = Path.Combine(Root, "keep.txt")
        File.WriteAllText(f, "saved")
        Dim target = Path.Combine(Root, "saveas")
        Directory.CreateDirectory(target)
        Using host As New Form
            Dim pane = ShowCloudPane("tw_sav", host, f)
            SelectOnly(Field(Of ListView)(pane, "lvCloundFolder"), "keep.txt")
            ' Two dialogs are expected: the folder picker, answered with target, then a box whose
            ' text holds "成功", confirmed with OK.
            Dim shown = Replying(Function(d) PickPath(d, target) OrElse AnswerBox(d, "成功", DialogResult.OK),
                                 Sub() Field(Of ToolStripMenuItem)(pane, "另存为ToolStripMenuItem").PerformClick())
            Assert.True(shown.Count = 0, String.Join(" | ", shown))
        End Using
        ' The file lands in the chosen folder under its cloud name, with its content unchanged.
        Assert.Equal("saved", File.ReadAllText(Path.Combine(target, "keep.txt")))
    End Sub

    <Fact>
    Sub CloudPane_ImportAFile()
        Dim f = Path.Combine(Root, "first.txt")
        File.WriteAllText(f, "1")
        Dim imp = Path.Combine(Root, "imported.txt")
        File.WriteAllText(imp, "in")
        Using host As New Form
            Dim pane = ShowCloudPane("tw_imp", host, f)
            ' The open-file dialog is answered with the second local file. It must show in the
            ' list and exist in the cloud under its own name.
            Dim shown = Replying(Function(d) PickPath(d, imp), Sub() Field(Of ToolStripMenuItem)(pane, "导入文件ToolStripMenuItem").PerformClick())
            Assert.True(shown.Count = 0, String.Join(" | ", shown))
            Assert.Contains(Field(Of ListView)(pane, "lvCloundFolder").Items.Cast(Of ListViewItem)(), Function(i) i.Text = "imported.txt")
        End Using
        Assert.True(OSSControl.DoseObjectExits("tw_imp/云端文件夹/imported.txt"))
    End Sub

    <Fact>
    Sub CloudPane_DeleteAFile()
        Dim f = Path.Combine(Root, "gone.txt")
        File.WriteAllText(f, "d")
        Using host As New Form
            Dim pane = ShowCloudPane("tw_del", host, f)
            Dim lv = Field(Of ListView)(pane, "lvCloundFolder")
            SelectOnly(lv, "gone.txt")
            ' The confirmation is answered Yes. Any other dialog is recorded as a failure.
            Dim shown = Replying(Function(d) AnswerBox(d, "确定要删除吗", DialogResult.Yes), Sub() Field(Of ToolStripMenuItem)(pane, "删除ToolStripMenuItem2").PerformClick())
            Assert.True(shown.Count = 0, String.Join(" | ", shown))
            Assert.DoesNotContain(lv.Items.Cast(Of ListViewItem)(), Function(i) i.Text = "gone.txt")
        End Using
        Assert.False(OSSControl.DoseObjectExits("tw_del/云端文件夹/gone.txt"))
    End Sub

    <Fact>
    Sub CloudPane_ShareAFileToAFriend()
        SignIn("tw_sh2")
        SignIn("tw_sh1")
        ' tw_sh2 signs in first so the account exists. tw_sh1 signs in last, so it is the current
        ' user and adds the friend, with no group and an empty remark.
        ServerHelp.AddFriends(New Newtonsoft.Json.Linq.JArray("tw_sh2"), Nothing, "")
        Dim f = Path.Combine(Root, "for-friend.txt")
        File.WriteAllText(f, "s")
        Using host As New Form
            Dim pane = ShowCloudPane("tw_sh1", host, f)
            SelectOnly(Field(Of ListView)(pane, "lvCloundFolder"), "for-friend.txt")
            ' 分享: the friend is ticked in the friend picker, then OK.
            Dim shown = Replying(Function(d)
                                     If TypeOf d Is SelecteFriend Then
                                         ' tw_sh2 is tw_sh1's only friend, so the first item in
                                         ' the picker is that friend.
                                         Field(Of CheckedListBox)(d, "FriendsCKB").SetItemChecked(0, True)
                                         d.DialogResult = DialogResult.OK
                                         Return True
                                     End If
                                     Return AnswerBox(d, "分享成功", DialogResult.OK)
                                 End Function, Sub() Field(Of ToolStripMenuItem)(pane, "分享ToolStripMenuItem").PerformClick())
            Assert.True(shown.Count = 0, String.Join(" | ", shown))
        End Using
        ' The share is checked from the friend's side: its inbox must hold a key ending in the
        ' file name.
        SignIn("tw_sh2")
        Assert.Contains(OSSControl.GetDirectoryFormOSS("tw_sh2/收件夹"), Function(k) k.EndsWith("/for-friend.txt"))
    End Sub

    <Fact>
    Sub CloudPane_VersionsListThenRestoreTheFirst()
        Dim f = Path.Combine(Root, "ver.txt")
        File.WriteAllText(f, "v1")
        Dim key = "tw_ver/云端文件夹/ver.txt"
        Using host As New Form
            Dim pane = ShowCloudPane("tw_ver", host, f)
            File.WriteAllText(f, "v2")
            ' A second upload to the same key, while the pane is open, makes version 2.
            OSSControl.UpdataObject(key, f)
            SelectOnly(Field(Of ListView)(pane, "lvCloundFolder"), "ver.txt")
            Field(Of ToolStripMenuItem)(pane, "查看历史版本ToolStripMenuItem").PerformClick()
            ' The versions form opens non-modal, so it is found in OpenForms. Single fails if none
            ' or more than one is open.
            Dim frm = Application.OpenForms.OfType(Of ObjectVersions_Form)().Single()
            Dim lv = Field(Of ListView)(frm, "ListView1")
            Assert.Equal(2, lv.Items.Count)
            ' Version 1 (the first upload) is set as the latest: a third version with its content.
            lv.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(1).Text = "1").Selected = True
            ' The reply answers nothing, so any dialog from the restore counts as a failure.
            Dim shown = Replying(Function(d) False, Sub() Field(Of Button)(frm, "Button2").PerformClick())
            ' The item count is read before Close, while the list is still alive.
            Dim listed = lv.Items.Count
            frm.Close()
            Assert.True(shown.Count = 0, String.Join(" | ", shown))
            Assert.Equal(3, listed)
        End Using
        Dim back = Path.Combine(Root, "ver-back.txt")
        ' The latest version is downloaded. It must hold "v1", the content of the restored first
        ' upload.
        OSSControl.GetObject(key, back)
        Assert.Equal("v1", File.ReadAllText(back))
    End Sub

    <Fact>
    Sub CloudPane_VersionsOfABookWhoseNameStartsAnother()
        ' The key for plan.xls is a prefix of the key for plan.xlsx, so a bare prefix match on the
        ' key would also list plan.xlsx's version.
        Dim xls = Path.Combine(Root, "plan.xls"), xlsx = Path.Combine(Root, "plan.xlsx")
        File.WriteAllText(xls, "old") : File.WriteAllText(xlsx, "new")
        Using host As New Form
            Dim pane = ShowCloudPane("tw_vpx", host, xls, xlsx)
            SelectOnly(Field(Of ListView)(pane, "lvCloundFolder"), "plan.xls")
            Field(Of ToolStripMenuItem)(pane, "查看历史版本ToolStripMenuItem").PerformClick()
            Dim frm = Application.OpenForms.OfType(Of ObjectVersions_Form)().Single()
            Dim listed = Field(Of ListView)(frm, "ListView1").Items.Count
            frm.Close()
            ' plan.xls was uploaded once; plan.xlsx's version is not one of its versions.
            Assert.Equal(1, listed)
        End Using
    End Sub

    ''' <summary>Adds a favourite through the manager's 新建 (FavEdit), then shows it selected in the manager.</summary>
    Private Function ManagerWithFavourite(name As String, target As String) As Favorite
        ' Opens the favourites manager through its ribbon callback. The FavEdit dialog is answered
        ' by clicking its own Button1, so its own OK code does the saving.
        CallBack.btnFav_act(New Ctl("btn_Favorite"))
        Dim frm = Application.OpenForms.OfType(Of Favorite)().Single()
        Dim shown = Replying(Function(d)
                                 If TypeOf d IsNot FavEdit Then Return False
                                 Field(Of TextBox)(d, "tb_name").Text = name
                                 Field(Of TextBox)(d, "tb_path").Text = target
                                 Field(Of Button)(d, "Button1").PerformClick()
                                 Return True
                             End Function, Sub() Field(Of ToolStripButton)(frm, "toolNew").PerformClick())
        Assert.True(shown.Count = 0, String.Join(" | ", shown))
        SelectOnly(Field(Of ListView)(frm, "Lv_Item"), name)
        Return frm
    End Function

    <Fact>
    Sub Favourites_OpenFromTheManager()
        Dim book = Path.Combine(Root, "favbook.xlsx")
        Dim wb = GLB.xlApp.Workbooks.Add()
        CType(wb.Worksheets(1), Excel.Worksheet).Range("A1").Value = "fav"
        ' The book is saved and closed so that opening it from the favourite is something the test
        ' can see.
        wb.SaveAs(book) : wb.Close()
        Dim frm = ManagerWithFavourite("月报簿", book)
        ' The open must raise no dialog at all. The delete that follows is confirmed with Yes.
        Dim shown = Replying(Function(d) False, Sub() Field(Of ToolStripButton)(frm, "toolOpen").PerformClick())
        shown.AddRange(Replying(Function(d) AnswerBox(d, "确认删除", DialogResult.Yes), Sub() Field(Of ToolStripButton)(frm, "toolDel").PerformClick()))
        frm.Close()
        Assert.True(shown.Count = 0, String.Join(" | ", shown))
        ' Single by FullName fails unless exactly one open book is the favourite's file.
        Dim opened = GLB.xlApp.Workbooks.Cast(Of Excel.Workbook)().Single(Function(w) w.FullName = book)
        Assert.Equal("fav", CStr(CType(opened.Worksheets(1), Excel.Worksheet).Range("A1").Value))
        opened.Close(False)
        ' 删除 took it out of the saved favourites.
        Run("FavManager", "Fav_Init")
        Assert.DoesNotContain(CType(Run("FavManager", "Fav_GetFavList"), IList).Cast(Of Object)(), Function(x) CStr(x.GetType().GetField("m_name").GetValue(x)) = "月报簿")
    End Sub

    ''' <summary>Names a group in the group dialog (new or rename).</summary>
    Private Function GroupName(d As Form, name As String) As Boolean
        If TypeOf d IsNot FavAddGroup_Form Then Return False
        CType(d, FavAddGroup_Form).TextBox1.Text = name
        d.DialogResult = DialogResult.OK
        Return True
    End Function

    ''' <summary>
    ''' Reloads the saved settings first, so the list shows what was persisted.
    ''' </summary>
    Private Function SavedGroups() As List(Of String)
        Run("FavManager", "Fav_Init")
        Return CType(Run("FavManager", "Fav_GetGroupList"), IList).Cast(Of String)().ToList()
    End Function

    <Fact>
    Sub Favourites_ManageGroups_NewRenameDelete()
        CallBack.btnFav_act(New Ctl("btn_Favorite"))
        Dim frm = Application.OpenForms.OfType(Of Favorite)().Single()
        Dim tree = Field(Of TreeView)(frm, "TreeView1")
        Dim shown = Replying(Function(d) GroupName(d, "报表组"), Sub() Field(Of ToolStripMenuItem)(frm, "新建分组ToolStripMenuItem").PerformClick())
        ' Groups are children of the tree's first root node. The new group must be selected before
        ' it can be renamed.
        tree.SelectedNode = tree.Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "报表组")
        shown.AddRange(Replying(Function(d) GroupName(d, "月报组"), Sub() Field(Of ToolStripMenuItem)(frm, "重命名分组ToolStripMenuItem").PerformClick()))
        ' The group list is captured after the rename and before the delete, so both steps can be
        ' checked.
        Dim renamed = SavedGroups()
        tree.SelectedNode = tree.Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "月报组")
        ' Deleting a group must raise no dialog.
        shown.AddRange(Replying(Function(d) False, Sub() Field(Of ToolStripMenuItem)(frm, "删除分组ToolStripMenuItem").PerformClick()))
        frm.Close()
        Assert.True(shown.Count = 0, String.Join(" | ", shown))
        Assert.Contains("月报组", renamed)
        Assert.DoesNotContain("报表组", renamed)
        Assert.DoesNotContain("月报组", SavedGroups())
    End Sub

    <Fact>
    Sub Publish_FromTheSheetThenManage()
        SignIn("tw_pub")
        Dim ws = CType(GLB.xlApp.Workbooks.Add().Worksheets(1), Excel.Worksheet)
        ws.Range("A1:B1").Value = New Object() {"姓名", "成绩"}
        ws.Range("A2:B2").Value = New Object() {"张三", "90"}
        ws.Range("A3:B3").Value = New Object() {"李四", "85"}
        ' The selection gives the send form its range, with the header row 姓名/成绩 and two data
        ' rows.
        ws.Range("A1:B3").Select()
        Dim send As New DtbSend_Form
        send.Show()
        Field(Of TextBox)(send, "TextTitle").Text = "成绩查询"
        ' The first item in the condition list and the second in the value list are ticked. The
        ' query below searches by 姓名 and expects the 成绩 value.
        Field(Of CheckedListBox)(send, "ckbCondition").SetItemChecked(0, True)
        Field(Of CheckedListBox)(send, "ckbConditionVal").SetItemChecked(1, True)
        Dim shown = Replying(Function(d) AnswerBox(d, "成功2个", DialogResult.OK), Sub() Field(Of Button)(send, "Button1").PerformClick())
        send.Close()
        Assert.True(shown.Count = 0, String.Join(" | ", shown))
        ' The preview shows the publication's query page; it answers a query by 姓名.
        Dim preview = Application.OpenForms.OfType(Of DtbPeview_Form)().Single()
        Dim url = preview.Controls.OfType(Of TextBox)().Single().Text
        preview.Close()
        ' The preview URL already has a query string, so the query is appended with "&q=". The
        ' escaped value 张三; must bring back the table cell with 90.
        Dim page = New Net.WebClient With {.Encoding = Text.Encoding.UTF8}.DownloadString(url & "&q=" & Uri.EscapeDataString("张三;"))
        Assert.Contains("<td>90</td>", page)

        ' The manager lists it (query address, title) and deletes it.
        Dim mng As New DtbManage_Form
        mng.Show()
        Dim lv = Field(Of ListView)(mng, "DtbListView")
        ' The manager must list exactly one record: its query address, and the title in its first
        ' subitem.
        Assert.Equal(url & "|成绩查询", String.Join(";", lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.SubItems(1).Text)))
        lv.Items(0).Selected = True
        shown = Replying(Function(d) AnswerBox(d, "是否删除", DialogResult.OK), Sub() Field(Of ToolStripMenuItem)(mng, "删除记录ToolStripMenuItem").PerformClick())
        Dim left = lv.Items.Count
        mng.Close()
        Assert.True(shown.Count = 0, String.Join(" | ", shown))
        Assert.Equal(0, left)
        ' After the delete, the server's publication list for the user is an empty JSON array.
        Assert.Equal("[]", Newtonsoft.Json.Linq.JArray.Parse(ServerHelp.GetDstInfo("tw_pub")).ToString(Newtonsoft.Json.Formatting.None))
    End Sub
    <Fact>
    Sub FriendsAndMessages_FromTheirRibbonButtons()
        SignIn("tw_fr2")
        ' tw_fr1 signs in last, so it is the user who adds tw_fr2.
        SignIn("tw_fr1")
        ' 我的好友 → 添加好友: search, pick, add.
        CallBack.btn_MyAccount_act(New Ctl("btn_MyFriends"))
        Dim friendsForm = Application.OpenForms.OfType(Of userFriendsForm)().Single()
        Field(Of ToolStripMenuItem)(friendsForm, "ToolStripMenuItem1").PerformClick()
        Dim add = Application.OpenForms.OfType(Of AddFriendForm)().Single()
        Fld(Of TextBox)(add, "txtKey").Text = "tw_fr2"
        add.Controls.OfType(Of Button)().First(Function(b) b.Text = "搜索").PerformClick()
        ' The search fills lst with account names. The friend is picked by value before 添加 is
        ' clicked.
        Fld(Of ListBox)(add, "lst").SelectedItem = "tw_fr2"
        Dim shown = Replying(Function(d) AnswerBox(d, "已添加", DialogResult.OK), Sub() add.Controls.OfType(Of Button)().First(Function(b) b.Text = "添加").PerformClick())
        friendsForm.Close()
        ' GetFriends(Nothing) lists the current user's friends. tw_fr2 must now be one of them.
        Assert.Contains(Newtonsoft.Json.Linq.JArray.Parse(ServerHelp.GetFriends(Nothing)), Function(f) CStr(f("friendName")) = "tw_fr2")

        ' A file shared to the friend brings a message: 我的消息 lists it (read from then on) and deletes it.
        Dim ctl As New OSSControl()
        Dim local = Path.Combine(Root, "msg.txt")
        File.WriteAllText(local, "m")
        OSSControl.UpdataObject("tw_fr1/云端文件夹/msg.txt", local)
        ' tw_fr1 uploads the file and shares it to tw_fr2, which should give tw_fr2 a second
        ' message.
        ServerHelp.SharedToFriends(New Newtonsoft.Json.Linq.JArray("tw_fr1/云端文件夹/msg.txt"), New Newtonsoft.Json.Linq.JArray("tw_fr2"))
        SignIn("tw_fr2")
        CallBack.btn_MyAccount_act(New Ctl("btn_MyMessages"))
        Dim msgForm = Application.OpenForms.OfType(Of MyMessageForm)().Single()
        Dim lv = Fld(Of ListView)(msgForm, "lv")
        ' The friend request and the share.
        Dim from = String.Join(",", lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
        ' Read after the form has opened. Opening the messages must have marked them read, so the
        ' flag is expected to be False.
        Dim unread = UserStatus.HaveNewMessages
        For Each it As ListViewItem In lv.Items
            it.Selected = True
        Next
        ' All items are selected, and the only button in the panel deletes them.
        msgForm.Controls.OfType(Of FlowLayoutPanel)().Single().Controls.OfType(Of Button)().Single().PerformClick()
        Dim left = lv.Items.Count
        msgForm.Close()
        Assert.True(shown.Count = 0, String.Join(" | ", shown))
        ' Both messages, the friend request and the share, come from tw_fr1.
        Assert.Equal("tw_fr1,tw_fr1", from)
        Assert.False(unread)
        Assert.Equal(0, left)
        Assert.Equal("[]", Newtonsoft.Json.Linq.JArray.Parse(ServerHelp.GetMessages(Nothing)).ToString(Newtonsoft.Json.Formatting.None))
    End Sub

    <Fact>
    Sub Friends_SearchAWordAlsoInTheirGroupsName()
        SignIn("tw_sr2")
        SignIn("tw_sr1")
        ' The friend is added in group 同事 with remark 同事小李. Searching 同事 must match through the
        ' group or remark, and the node shows the remark with the account in parentheses.
        ServerHelp.AddFriends(New Newtonsoft.Json.Linq.JArray("tw_sr2"), "同事", "同事小李")
        CallBack.btn_MyAccount_act(New Ctl("btn_MyFriends"))
        Dim frm = Application.OpenForms.OfType(Of userFriendsForm)().Single()
        Field(Of TextBox)(frm, "TextBox2").Text = "同事"
        Field(Of Button)(frm, "Button1").PerformClick()
        Dim found = Field(Of TreeView)(frm, "TreeView1").Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToList()
        frm.Close()
        Assert.Contains("同事小李(tw_sr2)", found)
    End Sub

    <Fact>
    Sub Friends_DeleteAFriendFoundBySearch()
        SignIn("tw_sd2")
        SignIn("tw_sd1")
        ServerHelp.AddFriends(New Newtonsoft.Json.Linq.JArray("tw_sd2"), "同事", "小张")
        CallBack.btn_MyAccount_act(New Ctl("btn_MyFriends"))
        Dim frm = Application.OpenForms.OfType(Of userFriendsForm)().Single()
        Field(Of TextBox)(frm, "TextBox2").Text = "小张"
        Field(Of Button)(frm, "Button1").PerformClick()
        Dim tv = Field(Of TreeView)(frm, "TreeView1")
        ' The first root node after the search is the found friend.
        tv.SelectedNode = tv.Nodes(0)
        ' The delete must go through with no dialog.
        Dim shown = Replying(Function(d) False, Sub() Field(Of ToolStripMenuItem)(frm, "删除好友ToolStripMenuItem").PerformClick())
        frm.Close()
        Assert.True(shown.Count = 0, String.Join(" | ", shown))
        Assert.DoesNotContain(Newtonsoft.Json.Linq.JArray.Parse(ServerHelp.GetFriends(Nothing)), Function(f) CStr(f("friendName")) = "tw_sd2")
    End Sub

    <Fact>
    Sub Friends_NewGroupWithAnEmptyName_IsNotAdded()
        SignIn("tw_grp")
        CallBack.btn_MyAccount_act(New Ctl("btn_MyFriends"))
        Dim frm = Application.OpenForms.OfType(Of userFriendsForm)().Single()
        ' 添加分组 confirmed with the box left empty.
        Field(Of ToolStripTextBox)(frm, "ToolStripTextBox1").Text = ""
        Dim shown = Replying(Function(d) False, Sub() Field(Of ToolStripMenuItem)(frm, "确定ToolStripMenuItem").PerformClick())
        Dim groups = Field(Of TreeView)(frm, "TreeView1").Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToList()
        frm.Close()
        ' The warning is not answered, so it is recorded, and its text must say the group name is
        ' empty.
        Assert.Contains(shown, Function(s) s.Contains("分组名为空"))
        Assert.DoesNotContain("", groups)
    End Sub

    <Fact>
    Sub ManyAttachments_MatchedToTheNamesInTheSheet()
        Dim dir = Path.Combine(Root, "atts")
        Directory.CreateDirectory(dir)
        Dim zs = Path.Combine(dir, "张三.txt"), ls = Path.Combine(dir, "李四.pdf")
        File.WriteAllText(zs, "z") : File.WriteAllText(ls, "l")
        Dim ws = CType(GLB.xlApp.Workbooks.Add().Worksheets(1), Excel.Worksheet)
        ' The names are 李四, 王五 and 张三. Only the first and last have files, so 王五 tests a name with
        ' no match.
        ws.Range("A3:A5").Value = New Object(,) {{"李四"}, {"王五"}, {"张三"}}
        ws.Range("A3:A5").Select()
        Dim frm As New SelectAttachs_Form
        frm.Show()
        ' Two files added through 添加 (the file dialog), matched by name (not fuzzy) against A3:A5.
        Dim shown = Replying(Function(d) PickPath(d, zs), Sub() Field(Of Button)(frm, "btnAdd").PerformClick())
        shown.AddRange(Replying(Function(d) PickPath(d, ls), Sub() Field(Of Button)(frm, "btnAdd").PerformClick()))
        Field(Of CheckBox)(frm, "CheckBox1").Checked = True
        ' The Excel input box is answered with H3 as the output cell. The hook is cleared in
        ' Finally so later tests get no canned answer.
        Excel.ApplicationClass.InputBoxHandler = Function(prompt, title, def) "H3"
        Try
            shown.AddRange(Replying(Function(d) False, Sub() Field(Of Button)(frm, "Button1").PerformClick()))
        Finally
            Excel.ApplicationClass.InputBoxHandler = Nothing
        End Try
        frm.Close()
        Assert.True(shown.Count = 0, String.Join(" | ", shown))
        ' Output follows the rows of A3:A5. H3 holds 李四's file, H4 stays empty for 王五, and H5
        ' holds 张三's file.
        Assert.Equal(ls & "||" & zs, CStr(ws.Range("H3").Value) & "|" & CStr(ws.Range("H4").Value) & "|" & CStr(ws.Range("H5").Value))
    End Sub

    <Fact>
    Sub Templates_Manage_MoveUpThenDelete()
        Dim src = CType(GLB.xlApp.Workbooks.Add().Worksheets(1), Excel.Worksheet)
        src.Range("A1").Value = "甲"
        CType(src.Parent, Excel.Workbook).SaveAs(Path.Combine(Root, "tmpl-manage.xlsx"))
        Dim shown As New List(Of String)
        For Each name In {"管理底稿甲", "管理底稿乙"}
            Dim add As New TemplateItemAdd_Form
            add.Show()
            Field(Of TextBox)(add, "tb_name").Text = name
            ' Each template is made from A1:B2 of the saved book, confirmed through the box whose
            ' text holds "已添加".
            Field(Of VelnoMex.Component.Textbox_rng)(add, "Textbox_rng1").SetRange(src.Range("A1:B2"))
            shown.AddRange(Replying(Function(d) AnswerBox(d, "已添加", DialogResult.OK), Sub() Field(Of Button)(add, "Button1").PerformClick()))
            add.Close()
        Next
        ' 管理: the manager lists both; 上移 moves 乙 above 甲 (saved), 删除 removes each.
        CallBack.btn_Template_act(New TagCtl("btn_TemplateItem003", "Manage"))
        Dim frm = Application.OpenForms.OfType(Of Template_Form)().Single()
        Dim lv = Field(Of ListView)(frm, "Lv_Item")
        ' names re-reads the list on every call and keeps only this test's items, so other
        ' templates do not change the checks.
        Dim names = Function() String.Join(",", lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).Where(Function(n) n.StartsWith("管理底稿")))
        Dim listed = names()
        SelectOnly(lv, "管理底稿乙")
        Field(Of ToolStripButton)(frm, "toolUp").PerformClick()
        Dim moved = names()
        ' Reloading the saved list shows that the move was persisted, not just made in the list
        ' view.
        Run("Template", "Template_Init")
        ' The saved names are read through the showName field, filtered the same way, and must
        ' match the moved order.
        Dim saved = String.Join(",", CType(Run("Template", "Template_GetList"), IList).Cast(Of Object)().Select(Function(t) CStr(t.GetType().GetField("showName").GetValue(t))).Where(Function(n) n.StartsWith("管理底稿")))
        For Each name In {"管理底稿甲", "管理底稿乙"}
            SelectOnly(lv, name)
            shown.AddRange(Replying(Function(d) AnswerBox(d, "确认删除", DialogResult.Yes), Sub() Field(Of ToolStripButton)(frm, "toolDel").PerformClick()))
        Next
        Dim left = names()
        frm.Close()
        Assert.True(shown.Count = 0, String.Join(" | ", shown))
        Assert.Equal("管理底稿甲,管理底稿乙", listed)
        Assert.Equal("管理底稿乙,管理底稿甲", moved)
        Assert.Equal(moved, saved)
        Assert.Equal("", left)
    End Sub

    <Fact>
    Sub SendActiveWorkbook_WithAnotherOpenBookAttached_ThroughSmtp()
        Dim box = Path.Combine(Root, "onebox")
        ' The mail server writes each message as a file. Kill in Finally stops it even when an
        ' assert fails.
        Dim smtp = StartSmtp(box)
        Try
            AddSender("one@mail.test")
            Dim other = GLB.xlApp.Workbooks.Add()
            other.SaveAs(Path.Combine(Root, "other-book.xlsx"))
            Dim active = GLB.xlApp.Workbooks.Add()
            active.SaveAs(Path.Combine(Root, "active-book.xlsx"))
            ' Both books are saved. active-book is made active so the form takes it as the book to
            ' send.
            active.Activate()
            Dim frm As New EmailSendOne_Form
            frm.Show()
            Application.DoEvents()
            Field(Of ComboBox)(frm, "cmbAccountName").Text = "one@mail.test"
            Field(Of ComboBox)(frm, "cmbMailTo").Text = "老板<boss@mail.test>;"
            Field(Of TextBox)(frm, "TextBox2").Text = "报表"
            Field(Of TextBox)(frm, "TextBox3").Text = "请查收"
            ' Button4 opens a file dialog, answered with the other book. The attachment box then
            ' holds the active book first and the other book after it, separated by ";" and a line
            ' break.
            Dim shown = Replying(Function(d) PickPath(d, other.FullName), Sub() Field(Of Button)(frm, "Button4").PerformClick())
            Dim attached = Field(Of TextBox)(frm, "TextBox4").Text
            ' The box about closing books is confirmed with Yes, and the success box with OK.
            shown.AddRange(Replying(Function(d) AnswerBox(d, "即将关闭", DialogResult.Yes) OrElse AnswerBox(d, "发送成功", DialogResult.OK),
                                    Sub() Field(Of Button)(frm, "Button1").PerformClick()))
            frm.Close()
            Assert.True(shown.Count = 0, String.Join(" | ", shown))
            Assert.Equal(active.FullName & ";" & vbCrLf & other.FullName, attached)
            ' Both attached books were open: each is closed (saved) before it is sent.
            Assert.DoesNotContain(GLB.xlApp.Workbooks.Cast(Of Excel.Workbook)(), Function(w) w.Name = "active-book.xlsx" OrElse w.Name = "other-book.xlsx")
            ' Single fails unless exactly one message was delivered.
            Dim sent = File.ReadAllText(Directory.GetFiles(Path.Combine(box, "new")).Single())
            Assert.Contains("boss@mail.test", sent)
            Assert.Contains("active-book.xlsx", sent)
            Assert.Contains("other-book.xlsx", sent)
        Finally
            smtp.Kill()
        End Try
    End Sub

    <Fact>
    Sub MailMerge_FromTheSheet_WithPickedAttachments_ThroughSmtp()
        Dim box = Path.Combine(Root, "multibox")
        Dim smtp = StartSmtp(box)
        Try
            AddSender("team@mail.test")
            Dim a1 = Path.Combine(Root, "att-one.txt"), a2 = Path.Combine(Root, "att-two.txt")
            File.WriteAllText(a1, "1") : File.WriteAllText(a2, "2")
            GLB.xlApp.Workbooks.Add().Activate()
            Dim pane As New EmailMulti_Pane
            Dim host As New Form
            host.Controls.Add(pane)
            host.Show()
            pane.DoInit()
            Field(Of VelnoMex.Component.TextBox_Num)(pane, "TextBox_Num1").SetNum(0)
            ' The sheet is looked up by name in the active book. The lookup fails if DoInit did
            ' not add it.
            Dim ws = CType(GLB.xlApp.ActiveWorkbook.Worksheets("邮件群发"), Excel.Worksheet)
            ' Row 3 fills A to G: the sender, two recipients separated by a comma, three empty
            ' fields, the subject and the body.
            ws.Range("A3:G3").Value = New Object() {"team@mail.test", "zs@mail.test,ls@mail.test", "", "", "", "通知", "见附件"}
            ' 单个附件 writes each picked file into the selected cell and moves right: H3, then I3.
            ws.Range("H3").Select()
            Dim pick As New SelectOneAttach_Form
            pick.Show()
            Field(Of RadioButton)(pick, "RadioButton1").Checked = False
            Dim shown = Replying(Function(d) PickPath(d, a1), Sub() Field(Of Button)(pick, "Button1").PerformClick())
            shown.AddRange(Replying(Function(d) PickPath(d, a2), Sub() Field(Of Button)(pick, "Button1").PerformClick()))
            pick.Close()
            ' The pane's send button must end with the box whose text holds "全部完成".
            shown.AddRange(Replying(Function(d) AnswerBox(d, "全部完成", DialogResult.OK), Sub() Field(Of Button)(pane, "Button1").PerformClick()))
            host.Close()
            Assert.True(shown.Count = 0, String.Join(" | ", shown))
            Assert.Equal(a1 & "|" & a2, CStr(ws.Range("H3").Value) & "|" & CStr(ws.Range("I3").Value))
            ' N3 gets the row's sent status.
            Assert.Equal("已发送", CStr(ws.Range("N3").Value))
            Dim sent = File.ReadAllText(Directory.GetFiles(Path.Combine(box, "new")).Single())
            ' The one message must carry the second recipient and both attachment names.
            Assert.Contains("ls@mail.test", sent)
            Assert.Contains("att-one.txt", sent)
            Assert.Contains("att-two.txt", sent)
        Finally
            smtp.Kill()
        End Try
    End Sub

    <Fact>
    Sub Publish_ClearAllRecords_AfterConfirming()
        SignIn("tw_clr")
        ' Two records are added straight on the server, so the manager starts with two.
        Assert.True(ServerHelp.AddDtbManage(Guid.NewGuid(), "tw_clr", "一月", "姓名"))
        Assert.True(ServerHelp.AddDtbManage(Guid.NewGuid(), "tw_clr", "二月", "姓名"))
        Dim mng As New DtbManage_Form
        mng.Show()
        ' Nothing selected: 清空记录 asks once, then deletes every record listed.
        Dim shown = Replying(Function(d) AnswerBox(d, "是否清空", DialogResult.OK), Sub() Field(Of ToolStripMenuItem)(mng, "清空记录ToolStripMenuItem").PerformClick())
        Dim left = Field(Of ListView)(mng, "DtbListView").Items.Count
        mng.Close()
        Assert.True(shown.Count = 0, String.Join(" | ", shown))
        Assert.Equal(0, left)
        Assert.Equal("[]", Newtonsoft.Json.Linq.JArray.Parse(ServerHelp.GetDstInfo("tw_clr")).ToString(Newtonsoft.Json.Formatting.None))
    End Sub

    <Fact>
    Sub Publish_RepeatedHeader_IsRefusedAndLeavesNoRecord()
        SignIn("tw_dup")
        Dim ws = CType(GLB.xlApp.Workbooks.Add().Worksheets(1), Excel.Worksheet)
        ' Both header cells hold the same name, and the form must refuse such a header.
        ws.Range("A1:B1").Value = New Object() {"姓名", "姓名"}
        ws.Range("A2:B2").Value = New Object() {"张三", "李四"}
        ws.Range("A3:B3").Value = New Object() {"王五", "赵六"}
        ' The form saves its range address on closing (MyForm's layout): A1:B3, as Publish_FromTheSheetThenManage picks.
        ws.Range("A1:B3").Select()
        Dim send As New DtbSend_Form
        send.Show()
        Field(Of TextBox)(send, "TextTitle").Text = "名单"
        Field(Of CheckedListBox)(send, "ckbCondition").SetItemChecked(0, True)
        Field(Of CheckedListBox)(send, "ckbConditionVal").SetItemChecked(1, True)
        ' Nothing is answered, so the warning box about the repeated header is recorded.
        Dim shown = Replying(Function(d) False, Sub() Field(Of Button)(send, "Button1").PerformClick())
        send.Close()
        ' The user is told about the header row and no publication is left on the server.
        Assert.True(shown.Count = 1 AndAlso shown(0).Contains("重复"), String.Join(" | ", shown))
        Assert.Equal("[]", Newtonsoft.Json.Linq.JArray.Parse(ServerHelp.GetDstInfo("tw_dup")).ToString(Newtonsoft.Json.Formatting.None))
    End Sub

    ''' <summary>
    ''' Reads the saved recipients and joins, in stored order and separated by commas, the mails of
    ''' every entry with the given name.
    ''' </summary>
    Private Function RecipientMails(name As String) As String
        Dim lst As New List(Of MailRecver)
        MailRecverHelper.ReadAllbSetting(lst)
        Return String.Join(",", lst.Where(Function(r) r.name = name).Select(Function(r) r.mail))
    End Function

    <Fact>
    Sub RecipientBook_TwoOfOneName_EditAndDeleteTheRowPicked()
        Dim lst As New List(Of MailRecver)
        MailRecverHelper.ReadAllbSetting(lst)
        ' Two entries share a name and group and differ only in mail, so each row can only be told
        ' apart by its mail.
        lst.Add(New MailRecver With {.name = "赵六", .mail = "zl1@mail.test", .group = "销售"})
        lst.Add(New MailRecver With {.name = "赵六", .mail = "zl2@mail.test", .group = "销售"})
        MailRecverHelper.WriteAllbSetting(lst)
        Try
            Dim frm As New EmailRecvMag_Form
            frm.Show()
            Dim lv = Field(Of ListView)(frm, "ListView1")
            ' The second 赵六 gets a new mail; the first stays as it was.
            For Each i As ListViewItem In lv.Items
                ' Rows are selected by the mail in the first subitem, because the names are the
                ' same.
                i.Selected = (i.SubItems(1).Text = "zl2@mail.test")
            Next
            ' The edit form is answered by typing the new mail and clicking its 确定 button.
            Dim shown = Answering(Of MailRever_Form)(Sub(d)
                                                          Fld(Of TextBox)(d, "txtMail").Text = "zl3@mail.test"
                                                          d.Controls.OfType(Of Button)().First(Function(b) b.Text = "确定").PerformClick()
                                                      End Sub, Sub() Field(Of Button)(frm, "btnEdit").PerformClick())
            Dim edited = RecipientMails("赵六")
            ' Deleting that row takes it out, not the first 赵六.
            For Each i As ListViewItem In lv.Items
                i.Selected = (i.SubItems(1).Text = "zl3@mail.test")
            Next
            shown.AddRange(Replying(Function(d) AnswerBox(d, "确认删除", DialogResult.Yes), Sub() Field(Of Button)(frm, "btnDel").PerformClick()))
            frm.Close()
            Assert.True(shown.Count = 0, String.Join(" | ", shown))
            ' The stored order is kept: zl1 stays first, and zl3 takes zl2's place.
            Assert.Equal("zl1@mail.test,zl3@mail.test", edited)
            Assert.Equal("zl1@mail.test", RecipientMails("赵六"))
        Finally
            ' Clean-up reloads the saved list and removes every entry named 赵六, then saves, even
            ' if the test failed part way.
            lst.Clear()
            MailRecverHelper.ReadAllbSetting(lst)
            lst.RemoveAll(Function(r) r.name = "赵六")
            MailRecverHelper.WriteAllbSetting(lst)
        End Try
    End Sub

    <Fact>
    Sub Favourites_NameTrimmedAndOrderKeptWhenReadBack()
        Dim target = Path.Combine(Root, "weekly.txt")
        File.WriteAllText(target, "w")
        Dim frm As New FavEdit With {.m_id = 0}
        frm.Show()
        ' The name is entered with spaces around it, and it must be stored trimmed.
        Field(Of TextBox)(frm, "tb_name").Text = " 周报 "
        Field(Of TextBox)(frm, "tb_path").Text = target
        Dim tree = Field(Of DevComponents.DotNetBar.Controls.ComboTree)(frm, "ComboTree1")
        ' The favourite is put under the first node of the group tree.
        tree.SelectedNode = tree.Nodes(0)
        Dim shown = Dismissing(Sub() Field(Of Button)(frm, "Button1").PerformClick())
        frm.Close()
        Try
            Assert.True(shown.Count = 0, String.Join(" | ", shown))
            ' Read back from the saved file, as at the next start.
            Run("FavManager", "Fav_Init")
            Dim saved = CType(Run("FavManager", "Fav_GetFavList"), IList).Cast(Of Object)().Single(Function(x) CStr(x.GetType().GetField("m_path").GetValue(x)) = target)
            Assert.Equal("周报", CStr(saved.GetType().GetField("m_name").GetValue(saved)))
            ' A favourite saved through FavEdit with m_id 0 is read back with order number 1.
            Assert.Equal(1, CInt(saved.GetType().GetField("m_orderNo").GetValue(saved)))
        Finally
            ' Uses the list loaded by the Fav_Init above. Favourites with the test's path are
            ' removed, the list is saved, and the UI is refreshed.
            Dim favs = CType(Run("FavManager", "Fav_GetFavList"), IList)
            For Each x In favs.Cast(Of Object)().Where(Function(f) CStr(f.GetType().GetField("m_path").GetValue(f)) = target).ToList()
                favs.Remove(x)
            Next
            Run("FavManager", "WriteFavSetting2")
            Run("FavManager", "Fav_RefreshUI")
        End Try
    End Sub

    <Fact>
    Sub SharedEdit_QuickSelect_SheetNamedAfterAFriend_OtherSheetsSkipped()
        SignIn("tw_qs2")
        SignIn("tw_qs1")
        ' tw_qs1 adds tw_qs2 with the remark 小王. That remark is what the first sheet's name
        ' contains.
        ServerHelp.AddFriends(New Newtonsoft.Json.Linq.JArray("tw_qs2"), Nothing, "小王")
        Dim wb = GLB.xlApp.Workbooks.Add()
        CType(wb.Worksheets(1), Excel.Worksheet).Name = "小王的表"
        CType(wb.Worksheets.Add(After:=wb.Worksheets(1)), Excel.Worksheet).Name = "汇总"
        Dim got As Newtonsoft.Json.Linq.JArray = Nothing
        ' The group delegates return empty lists. QuickAdd records the rows it is given in got and
        ' reports success.
        Dim frm As New FileShareEdit_QuickSelect_Form(wb, New FileSharedEdit_New.GetFriendGroups(Function() New String() {}),
                                                      New FileSharedEdit_New.GetFriendsFromGroup(Function(g) New String() {}),
                                                      New FileSharedEdit_New.QuickAdd(Function(r)
                                                                                          got = r
                                                                                          Return True
                                                                                      End Function))
        frm.Show()
        ' 表名包含好友昵称或备注 (third tab): 小王的表 goes to tw_qs2, the summary sheet matches no friend.
        Field(Of TabControl)(frm, "TabControl1").SelectedIndex = 2
        Field(Of RadioButton)(frm, "RadioButton10").Checked = True
        ' The one recorded message must name 汇总, the sheet that matched no friend.
        Dim shown = Replying(Function(d) False, Sub() Field(Of Button)(frm, "Button6").PerformClick())
        frm.Close()
        Assert.True(shown.Count = 1 AndAlso shown(0).Contains("汇总"), String.Join(" | ", shown))
        Assert.NotNull(got)
        ' Exactly one row is passed, and its second element is the friend's account.
        Assert.Equal("tw_qs2", CStr(got.Single()(1)))
    End Sub
End Class
