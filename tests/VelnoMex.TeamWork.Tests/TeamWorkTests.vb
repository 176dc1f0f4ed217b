Imports System.IO
Imports System.Collections
Imports Microsoft.Office.Core
Imports Newtonsoft.Json.Linq
Imports VelnoMex.Constant
Imports VelnoMex.TeamWork
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Imports Xunit

' Shared state (GLB, the signed-in user, the server), so the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Minimal IRibbonControl that carries only an Id. Context and Tag are never assigned and stay
''' Nothing, so a callback driven with it can branch only on the control's id.
''' </summary>
Public Class Ctl
    Implements IRibbonControl
    Public Sub New(id As String)
        Me.Id = id
    End Sub
    Public ReadOnly Property Id As String Implements IRibbonControl.Id
    Public ReadOnly Property Context As Object Implements IRibbonControl.Context
    Public ReadOnly Property Tag As String Implements IRibbonControl.Tag
End Class

''' <summary>
''' Same as Ctl but with a Tag as well, for callbacks that take the item from the control's tag. The
''' template test passes the template name 底稿一 this way for button btn_TemplateItem1.
''' </summary>
Public Class TagCtl
    Implements IRibbonControl
    Public Sub New(id As String, tag As String)
        Me.Id = id : Me.Tag = tag
    End Sub
    Public ReadOnly Property Id As String Implements IRibbonControl.Id
    Public ReadOnly Property Context As Object Implements IRibbonControl.Context
    Public ReadOnly Property Tag As String Implements IRibbonControl.Tag
End Class

''' <summary>
''' Records in Invalidated, in call order, every refresh the add-in asks the ribbon for. Mso
''' invalidation and tab activation are accepted and ignored. The favourites test looks for btn_Fav1
''' in the list.
''' </summary>
Public Class Ribbon
    Implements IRibbonUI
    Public ReadOnly Invalidated As New List(Of String)
    Public Sub Invalidate() Implements IRibbonUI.Invalidate
        ' A whole-ribbon refresh is stored as "*", so it can be told apart from single control ids
        ' in the same list.
        Invalidated.Add("*")
    End Sub
    Public Sub InvalidateControl(ControlID As String) Implements IRibbonUI.InvalidateControl
        Invalidated.Add(ControlID)
    End Sub
    Public Sub InvalidateControlMso(ControlID As String) Implements IRibbonUI.InvalidateControlMso
    End Sub
    Public Sub ActivateTab(ControlID As String) Implements IRibbonUI.ActivateTab
    End Sub
End Class

Module Env
    ''' <summary>
    ''' A fresh GUID makes the folder unique to each process. Every path the tests write (OSS store,
    ''' add-in folder, mirror folder, server data, sample files) lies under it, so runs do not share
    ''' files.
    ''' </summary>
    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "vmx-teamwork-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Also serves as the done-once flag of Init.
    ''' </summary>
    Private server As TeamWorkServer.Server

    ''' <summary>An add-in folder, the OSS store and the web API stand-in of this run, and Excel.</summary>
    Sub Init()
        ' Each test instance calls Init, and the guard makes the setup run once. server is
        ' assigned only near the end, so if an earlier step throws, the next test tries the whole
        ' setup again.
        If server IsNot Nothing Then Return
        ' The OSS root must be set before any test touches the store, so it is set here, ahead of
        ' every test body.
        Environment.SetEnvironmentVariable("ALIYUN_OSS_ROOT", Path.Combine(Root, "oss"))
        ' The add-in folder, its Config folder, OSSControl's private static mirror folder (set
        ' through reflection because it is not public) and the Desktop folder are all set up
        ' before Excel and the server start.
        GLB.AppPath = Path.Combine(Root, "addin")
        ' Config as the build lays it (010 ships a file there), without TeamworkConfig.
        Directory.CreateDirectory(Path.Combine(GLB.AppPath, "Config"))
        ' The cloud mirror (My Documents: $HOME under Mono) in this run's folder; a sync while no user is signed in sweeps the whole folder.
        GetType(OSSControl).GetField("mLocalDirectory", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).SetValue(Nothing, Path.Combine(Root, "docs"))
        ' Mono's file dialogs open on $HOME/Desktop and refuse a picked file while it is missing (a fresh machine's case).
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop, Environment.SpecialFolderOption.DoNotVerify))
        ' One Excel instance for the whole run. Tests add workbooks to it and rely on
        ' ActiveWorkbook, which is one reason the assembly attribute above runs them serially.
        GLB.xlApp = New Excel.Application
        ' The recording Ribbon is installed before any test runs, so every invalidation the add-in
        ' raises lands in its Invalidated list.
        GLB.xlRibbonUI = New Ribbon
        ' Listens on a fixed loopback port and keeps its data under Root, so each run starts with
        ' an empty server store.
        server = New TeamWorkServer.Server("http://127.0.0.1:18765/", Path.Combine(Root, "server"))
        server.Start()
    End Sub

    ''' <summary>Signs user in on this machine (NewMem stand-in) and with the server.</summary>
    Sub SignIn(user As String)
        ' Tests call SignIn repeatedly to switch users. The sharing tests rely on the last call
        ' deciding whose identity the following OSS and ServerHelp calls use.
        NewMem.LoginHelper.Login(user, "pw")
        ' The server token is taken after the local login, so it belongs to the user just signed
        ' in.
        ServerHelp.InitServerToken()
    End Sub

    ''' <summary>Runs act; message boxes and dialogs it opens are noted and closed as soon as they show.</summary>
    Function Dismissing(act As Action) As List(Of String)
        Dim seen As New List(Of String)
        ' A modal dialog runs its own message loop, which raises Application.Idle once it has
        ' drained. So this handler runs while act is still blocked inside ShowDialog or
        ' MessageBox.Show, closes the box, and lets act return.
        Dim closer As EventHandler = Sub(s, e)
                                         ' OpenForms is copied with ToList first, because closing
                                         ' a form changes that collection during the loop.
                                         For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                             ' Catches any modal form, plus message-box forms
                                             ' recognised by their class name.
                                             If f.Modal OrElse f.GetType().Name.Contains("MessageBox") Then
                                                 ' The caption, a colon, then every nested control's
                                                 ' text. A box titled Error with a label "Bad path"
                                                 ' and a button "OK" gives "Error: Bad path  OK ".
                                                 seen.Add(f.Text & ": " & Texts(f))
                                                 f.Close()
                                             End If
                                         Next
                                     End Sub
        AddHandler Application.Idle, closer
        Try
            act()
        Finally
            ' Removed in Finally, so a failing act does not leave the handler closing dialogs
            ' opened by later tests.
            RemoveHandler Application.Idle, closer
        End Try
        ' An empty list means act showed no dialog. Tests assert that, using the joined texts as
        ' the failure message.
        Return seen
    End Function

    ''' <summary>
    ''' Walks the tree depth first: each child's text, then its own children's texts, all joined by
    ''' spaces. A control without children yields an empty string, which ends the recursion.
    ''' </summary>
    Private Function Texts(c As Control) As String
        Return String.Join(" ", c.Controls.Cast(Of Control)().Select(Function(x) x.Text & " " & Texts(x)))
    End Function

    ''' <summary>A form's control by its designer name (the controls are Friend).</summary>
    Function Field(Of T)(form As Object, name As String) As T
        ' Uses GetProperty rather than GetField because VB designer controls declared WithEvents
        ' are properties. A name that is not found gives Nothing, and the GetValue call then
        ' throws a NullReferenceException.
        Return CType(form.GetType().GetProperty(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(form), T)
    End Function

    ''' <summary>Calls a routine of one of the plug-in's Friend modules.</summary>
    Function Run(moduleName As String, method As String, ParamArray args() As Object) As Object
        ' The True argument makes a misspelt module name throw instead of returning Nothing. The
        ' names are built under the VelnoMex.TeamWork namespace of the assembly that holds Main.
        Dim t = GetType(Main).Assembly.GetType("VelnoMex.TeamWork." & moduleName, True)
        ' Static methods, public or not. args are handed to Invoke as given, so they must match
        ' the routine's parameters. A Sub returns Nothing.
        Return t.GetMethod(method, Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).Invoke(Nothing, args)
    End Function
End Module

Public Class TeamWorkTests
    Public Sub New()
        ' xUnit builds a new instance for each test, so this runs before every test but does real
        ' work only the first time.
        Env.Init()
    End Sub

    <Fact>
    Sub PluginRibbon_EveryCallbackOfItsXmlIsForwarded()
        Dim plugin As IRibbonPlugin = New Main()
        Dim xml = XDocument.Parse(Main.GetCustomUI())
        ' Takes the value of every attribute whose local name starts with "on" or "get" (onAction,
        ' getPressed, getLabel and so on) anywhere in the plug-in's ribbon XML. Distinct leaves
        ' one entry per callback name.
        Dim names = xml.Descendants().SelectMany(Function(e) e.Attributes()).
            Where(Function(a) a.Name.LocalName.StartsWith("on") OrElse a.Name.LocalName.StartsWith("get")).Select(Function(a) a.Value).Distinct().ToList()
        ' Checks that a known callback is among the names, so an empty query cannot let the loop
        ' below pass with nothing checked.
        Assert.Contains("toggleBtn_CloudMag_act", names)
        For Each n In names
            ' GetMethod(name) finds only public methods, so each callback the XML names must be a
            ' public member of CallBack.
            Assert.NotNull(GetType(CallBack).GetMethod(n))
        Next
        ' By the callback's own name, and by the add-in's generic name through the ribbon XML.
        Assert.False(plugin.GetPressed_Action("getPressedEmail_act", New Ctl("btn_Email_Multi")))
        Assert.False(plugin.GetPressed_Action("GetPressed_Action", New Ctl("btn_Email_Split")))
    End Sub

    <Fact>
    Sub CloudDrive_UploadListVersionsRestoreRenameDelete()
        SignIn("tw_amy")
        Dim ctl As New OSSControl()
        Dim user = ServerHelp.GetuserName()
        ' Cloud keys take the form user/云端文件夹/file name, with the user taken from the server
        ' sign-in just made.
        Dim key = user & "/云端文件夹/book.txt"
        Dim local = Path.Combine(Root, "book.txt")
        File.WriteAllText(local, "v1")
        OSSControl.UpdataObject(key, local)
        File.WriteAllText(local, "v2")
        ' The second upload under the same key adds a version rather than replacing the first,
        ' which the count of 2 below relies on.
        OSSControl.UpdataObject(key, local)
        Assert.Contains(key, OSSControl.GetDirectoryFormOSS(user))

        ' Versions list, then "restore this version" makes the first one the latest again.
        Dim versions = OSSControl.GetObjectVersionList(key).ToList()
        ' Two versions, one per UpdataObject. The test takes Last as the v1 upload, so the list is
        ' expected newest first. Restoring that version makes "v1" the content GetObject fetches.
        Assert.Equal(2, versions.Count)
        OSSControl.VersionObjectToLatVersion(key, versions.Last().VersionId)
        Dim back = Path.Combine(Root, "back.txt")
        OSSControl.GetObject(key, back)
        Assert.Equal("v1", File.ReadAllText(back))

        OSSControl.DeleteObject(key)
        ' Once DeleteObject has run, the existence check must report the key as gone.
        Assert.False(OSSControl.DoseObjectExits(key))
    End Sub

    <Fact>
    Sub CloudDrive_DownloadIntoALockedFile_IsReportedAsFailed()
        SignIn("tw_amy")
        Dim ctl As New OSSControl()
        Dim key = "tw_amy/云端文件夹/locked.txt"
        Dim local = Path.Combine(Root, "locked.txt")
        File.WriteAllText(local, "cloud")
        OSSControl.UpdataObject(key, local)
        ' The local copy is held open by another program while the shared file is fetched into it.
        Dim back = Path.Combine(Root, "locked-back.txt")
        ' FileShare.None keeps an exclusive handle on the target for the whole Using block.
        ' Writing the download into it fails, and the test requires GetSharedFile to raise instead
        ' of returning as if it had succeeded.
        Using File.Open(back, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
            Assert.ThrowsAny(Of Exception)(Sub() OSSControl.GetSharedFile(key, back))
        End Using
    End Sub

    <Fact>
    Sub CloudPane_OpensWithTheUsersCloudFolderListed()
        Dim local = Path.Combine(Root, "plan.xlsx")
        File.WriteAllText(local, "x")
        Using host As New Form
            ' A new user's: only the file uploaded, no 云端文件夹 copied into itself.
            Dim lv = Field(Of ListView)(ShowCloudPane("tw_cara", host, local), "lvCloundFolder")
            ' Exactly one item, with Text set to the file name and Tag set to "File". A second
            ' entry would mean the cloud folder had been listed inside itself.
            Assert.Equal("plan.xlsx|File", String.Join(",", lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & CStr(i.Tag))))
        End Using
    End Sub

    <Fact>
    Sub CloudWorkbook_OpenChangeSaveBack()
        SignIn("tw_dan")
        Dim ctl As New OSSControl()
        Dim key = "tw_dan/云端文件夹/sales.xlsx"
        Dim src = GLB.xlApp.Workbooks.Add()
        ' A real saved workbook with A1 = 1 is uploaded, so the save-back below has something to
        ' change.
        CType(src.Worksheets(1), Excel.Worksheet).Range("A1").Value = 1
        Dim first = Path.Combine(Root, "sales.xlsx")
        src.SaveAs(first) : src.Close()
        OSSControl.UpdataObject(key, first)
        ' Refreshed after the upload, so the local mirror under LocalDirectory holds the key that
        ' OpenFile is given next.
        OSSControl.RefreshDirectory()

        ' The workbook is opened from its mirror path, with the cloud key passed alongside so a
        ' later save-back knows where to upload.
        Dim wb = CloudFilePane.OpenFile(Path.Combine(OSSControl.LocalDirectory, key), key)
        CType(wb.Worksheets(1), Excel.Worksheet).Range("A1").Value = 99
        ' The ribbon's save-change button is driven through its callback, using only the control
        ' id. The asserts below expect it to upload the open workbook as a second version holding
        ' 99.
        CallBack.TeamWork_btn_act(New Ctl("btn_saveChange"))
        ' Closed without saving locally, so the 99 read back below can only come from the uploaded
        ' version.
        wb.Close(False)

        Assert.Equal(2, OSSControl.GetObjectVersionList(key).Count())
        Dim back = Path.Combine(Root, "sales-back.xlsx")
        OSSControl.GetObject(key, back)
        Dim got = GLB.xlApp.Workbooks.Open(back)
        ' Excel returns numeric cell values as Double, hence 99.0.
        Assert.Equal(99.0, CDbl(CType(got.Worksheets(1), Excel.Worksheet).Range("A1").Value))
        got.Close(False)
    End Sub

    <Fact>
    Sub FriendsMessagesAndSharing_ThroughTheServer()
        SignIn("tw_bob")
        ' tw_bob signs in first, then tw_amy. So amy is the current user when she adds bob as a
        ' friend and shares the file.
        SignIn("tw_amy")
        ServerHelp.AddFriends(New JArray("tw_bob"), Nothing, "Bob")
        Dim friends = JArray.Parse(ServerHelp.GetFriends(Nothing))
        ' friends(0) has to be bob. The other tests add friends only for other users, so amy's
        ' only friend is bob.
        Assert.Equal("tw_bob", CStr(friends(0)("friendName")))

        ' Share a cloud file: it lands in the friend's 收件夹 and the friend gets a message.
        Dim ctl As New OSSControl()
        Dim key = "tw_amy/云端文件夹/share.txt"
        Dim local = Path.Combine(Root, "share.txt")
        File.WriteAllText(local, "shared")
        OSSControl.UpdataObject(key, local)
        ServerHelp.SharedToFriends(New JArray(key), New JArray("tw_bob"))

        SignIn("tw_bob")
        ' The shared file lands under the recipient's 收件夹 prefix, keeping its file name, so the
        ' check matches on the suffix only.
        Assert.Contains(OSSControl.GetDirectoryFormOSS("tw_bob/收件夹"), Function(k) k.EndsWith("/share.txt"))
        Assert.True(ServerHelp.HaveNewMessages(Nothing))
        Dim msgs = JArray.Parse(ServerHelp.GetMessages(Nothing))
        ' Every received message is marked read by its id, so no unread message remains for the
        ' check that follows.
        ServerHelp.SetMessagesRead(New JArray(msgs.Select(Function(m) m("id"))))
        Assert.False(ServerHelp.HaveNewMessages(Nothing))
    End Sub

    <Fact>
    Sub SharedEdit_GrantWriteToAFriend()
        SignIn("tw_fay")
        ' tw_fay signs in before tw_eve, so eve is the owner who opens the workbook and grants the
        ' permission.
        SignIn("tw_eve")
        ServerHelp.AddFriends(New JArray("tw_fay"), Nothing, "")
        Dim ctl As New OSSControl()
        Dim key = "tw_eve/云端文件夹/co.xlsx"
        Dim src = GLB.xlApp.Workbooks.Add()
        Dim first = Path.Combine(Root, "co.xlsx")
        src.SaveAs(first) : src.Close()
        OSSControl.UpdataObject(key, first)
        OSSControl.RefreshDirectory()
        Dim wb = CloudFilePane.OpenFile(Path.Combine(OSSControl.LocalDirectory, key), key)

        ' One permission as the permission dialog adds it: whole workbook, friend tw_fay, writable.
        Dim frm As New FileSharedEdit_New(wb, Nothing)
        frm.Show()
        ' A row built by hand in the form the dialog's own add step writes: Name "All" for the
        ' whole workbook, a sub-item named after the friend, and two ✔ sub-items for the
        ' permission, here writable.
        Dim it = Field(Of ListView)(frm, "ListView1").Items.Add("整个工作簿")
        it.Name = "All"
        it.SubItems.Add("tw_fay").Name = "tw_fay"
        it.SubItems.Add("✔").Name = "✔"
        it.SubItems.Add("✔").Name = "✔"
        ' Button5 submits the listed permissions. Any confirmation it shows is closed by
        ' Dismissing, so the click returns.
        Dismissing(Sub() Field(Of Button)(frm, "Button5").PerformClick())
        frm.Close()

        ' Signed in as the friend, the grant must show up among the shared-range files received,
        ' under the owner's cloud key.
        SignIn("tw_fay")
        Dim got = JArray.Parse(ServerHelp.GetRecievedSharedRangeFiles())
        Assert.Contains(got, Function(r) CStr(r("fileName")) = key)
    End Sub

    <Fact>
    Sub SharedEdit_MarkACellAndARangeStartingThere_EachKeepsItsLabel()
        SignIn("tw_mk2")
        ' Same setup as the grant test: tw_mk1 owns the workbook and tw_mk2 is the friend named in
        ' both permissions.
        SignIn("tw_mk1")
        ServerHelp.AddFriends(New JArray("tw_mk2"), Nothing, "")
        Dim ctl As New OSSControl()
        Dim key = "tw_mk1/云端文件夹/mark.xlsx"
        Dim src = GLB.xlApp.Workbooks.Add()
        Dim first = Path.Combine(Root, "mark.xlsx")
        src.SaveAs(first) : src.Close()
        OSSControl.UpdataObject(key, first)
        OSSControl.RefreshDirectory()
        Dim wb = CloudFilePane.OpenFile(Path.Combine(OSSControl.LocalDirectory, key), key)
        Dim sht = CType(wb.Worksheets(1), Excel.Worksheet)
        Dim frm As New FileSharedEdit_New(wb, Nothing)
        frm.Show()
        ' Writable A1:B2, then read-only A1 alone, as the quick-select form hands them over; 标记选中 draws them.
        frm.QuickAddFunc(New JArray(New JArray(sht.Name & "!A1:B2", "tw_mk2", 1), New JArray(sht.Name & "!A1", "tw_mk2", 0)))
        ' QuickAddFunc receives rows of address, friend and flag. Flag 1 ends up as the label
        ' "tw_mk2:可读写" and 0 as "tw_mk2:只读", as the assertion shows. Button3 then draws one
        ' callout shape per range, even though the two ranges start at the same cell.
        Field(Of Button)(frm, "Button3").PerformClick()
        ' Shapes without text are dropped and the labels are sorted, so the check does not depend
        ' on the order in which the callouts were drawn.
        Dim labels = sht.Shapes.Cast(Of Excel.Shape)().Select(Function(s) s.TextFrame2.TextRange.Text).Where(Function(t) t <> "").OrderBy(Function(t) t).ToList()
        ' The labels are read before the form and the workbook close, because the shapes go away
        ' with the workbook.
        frm.Close()
        wb.Close(False)
        ' Each range has its own callout.
        Assert.Equal("tw_mk2:只读|tw_mk2:可读写", String.Join("|", labels))
    End Sub

    <Fact>
    Sub Publish_AddCountListDelete()
        SignIn("tw_amy")
        ' The count is compared with the value taken first, not with a fixed number, since other
        ' publications may already be on the server.
        Dim before = CInt(ServerHelp.GetPublishNum())
        ' A fresh GUID identifies the publication, so its string form can be found in, and then
        ' missing from, the owner's listing.
        Dim id = Guid.NewGuid()
        Assert.True(ServerHelp.AddDtbManage(id, "tw_amy", "成绩查询", "姓名"))
        Assert.True(ServerHelp.AddDtbTable(id, "张三", New JObject From {{"成绩", "90"}}, 1))
        Assert.Equal(before + 1, CInt(ServerHelp.GetPublishNum()))
        Assert.Contains(id.ToString(), ServerHelp.GetDstInfo("tw_amy"))
        Assert.True(ServerHelp.DelDstInfo(id.ToString()))
        Assert.DoesNotContain(id.ToString(), ServerHelp.GetDstInfo("tw_amy"))
    End Sub

    <Fact>
    Sub Mail_ToPickedRecipientsWithAttachments_ThroughSmtp()
        ' A real SMTP server (Debian's python3-aiosmtpd, .ci/setup) delivering into a Maildir.
        Dim box = Path.Combine(Root, "maildir")
        ' The Mailbox handler of aiosmtpd stores each accepted message as one file in the
        ' Maildir's new folder. The sleep below gives the process time to start listening before
        ' the send.
        Dim smtp = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m aiosmtpd -n -u -l 127.0.0.1:2525 -c aiosmtpd.handlers.Mailbox " & box) With {.UseShellExecute = False})
        Try
            Threading.Thread.Sleep(1500)
            Dim a1 = Path.Combine(Root, "a1.txt"), a2 = Path.Combine(Root, "a2.txt")
            File.WriteAllText(a1, "one") : File.WriteAllText(a2, "two")
            Dim mail As New MyEmail.MailHelper("127.0.0.1", "2525", False, "me@mail.test", "pw")
            ' err receives SendEmail's error text and becomes the failure message. The attachment
            ' paths are joined by ";" plus a line break, and a2.txt showing up in the message
            ' proves both parts were taken.
            Dim err As String = ""
            ' As the recipient picker writes them: name<mail>;name<mail>;
            Assert.True(mail.SendEmail("张三<zs@mail.test>;李四<ls@mail.test>;", "", "", "月报", "见附件", a1 & ";" & vbCrLf & a2, "", err), err)
            ' Single requires exactly one stored message, so both recipients went into the same
            ' mail.
            Dim sent = File.ReadAllText(Directory.GetFiles(Path.Combine(box, "new")).Single())
            Assert.Contains("zs@mail.test", sent)
            Assert.Contains("ls@mail.test", sent)
            Assert.Contains("a2.txt", sent)
        Finally
            ' Killed in Finally, so port 2525 is free again for the next mail test, which listens
            ' on the same port.
            smtp.Kill()
        End Try
    End Sub

    <Fact>
    Sub Mail_SentFileIsReleased_AndPicturesListedWithSpacesGoToo()
        Dim box = Path.Combine(Root, "maildir-pics")
        Dim smtp = StartSmtp(box)
        Try
            Dim book = Path.Combine(Root, "sent-book.txt"), p1 = Path.Combine(Root, "pic1.png"), p2 = Path.Combine(Root, "pic2.png")
            File.WriteAllText(book, "b") : File.WriteAllText(p1, "1") : File.WriteAllText(p2, "2")
            Dim mail As New MyEmail.MailHelper("127.0.0.1", "2525", False, "me@mail.test", "pw")
            ' The book is the attachment argument and the pictures come in the next one. "p1; p2"
            ' has a space after the semicolon, which must not become part of the second path, or
            ' pic2.png would be missing.
            Dim err As String = ""
            ' Pictures as a user lists them in the sheet: a space after the semicolon.
            Assert.True(mail.SendEmail("张三<zs@mail.test>;", "", "", "图表", "见图", book, p1 & "; " & p2, err), err)
            ' Once sent, the attached file can be written again (the user saves the book on).
            Using f = File.Open(book, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            End Using
            ' Before this, opening the book with FileShare.None succeeded only if SendEmail no
            ' longer held a handle on the attachment.
            Dim sent = File.ReadAllText(Directory.GetFiles(Path.Combine(box, "new")).Single())
            Assert.Contains("pic1.png", sent)
            Assert.Contains("pic2.png", sent)
        Finally
            smtp.Kill()
        End Try
    End Sub

    <Fact>
    Sub Favourites_AddThenRibbonShowsAndOpens()
        Dim target = Path.Combine(Root, "fav.txt")
        File.WriteAllText(target, "fav")
        Dim frm As New FavEdit With {.m_id = 0}
        frm.Show()
        Field(Of TextBox)(frm, "tb_name").Text = "常用文件"
        Field(Of TextBox)(frm, "tb_path").Text = target
        ' The first node of the group tree is picked as the favourite's group. The list check
        ' below shows it as 收藏夹.
        Field(Of DevComponents.DotNetBar.Controls.ComboTree)(frm, "ComboTree1").SelectedNode = Field(Of DevComponents.DotNetBar.Controls.ComboTree)(frm, "ComboTree1").Nodes(0)
        ' Saving must raise no dialog at all. Any captured text becomes the failure message.
        Dim shown = Dismissing(Sub() Field(Of Button)(frm, "Button1").PerformClick())
        Assert.True(shown.Count = 0, String.Join(" | ", shown))
        Assert.Equal(DialogResult.OK, frm.DialogResult)
        frm.Close()
        ' The first root favourite is ribbon button btn_Fav1 with its name as label.
        Dim favs = CType(Run("FavManager", "Fav_GetFavList"), IList)
        ' Fav_GetFavList returns objects with fields m_name and m_group, read through reflection.
        ' With one favourite added, the joined result is "常用文件|收藏夹".
        Assert.Equal("常用文件|收藏夹", String.Join(";", favs.Cast(Of Object)().Select(Function(x) x.GetType().GetField("m_name").GetValue(x) & "|" & x.GetType().GetField("m_group").GetValue(x))))
        Assert.Equal("常用文件", CallBack.getFavLabel_act(New Ctl("btn_Fav1")))
        Assert.True(CallBack.getFavVisible_act(New Ctl("btn_Fav1")))
        ' Saving the favourite asked the ribbon to refresh btn_Fav1, which the recording Ribbon
        ' captured.
        Assert.Contains("btn_Fav1", CType(GLB.xlRibbonUI, Ribbon).Invalidated)
    End Sub

    <Fact>
    Sub Templates_NewThenInsertCopiesTheRange()
        Dim src = CType(GLB.xlApp.Workbooks.Add().Worksheets(1), Excel.Worksheet)
        src.Range("A1").Value = "项目" : src.Range("B2").Value = 42
        Dim fp = Path.Combine(Root, "tmpl.xlsx")
        ' Saved first, so the template refers to a file on disk. Its FullName equals fp, the key
        ' that the clean-up below searches for.
        CType(src.Parent, Excel.Workbook).SaveAs(fp)
        Assert.Equal(fp, CType(src.Parent, Excel.Workbook).FullName)
        Dim frm As New TemplateItemAdd_Form
        frm.Show()
        Field(Of TextBox)(frm, "tb_name").Text = "底稿一"
        ' Fills the range box with A1:B2 the way a user's selection would, so the template covers
        ' the title cell and the number.
        Field(Of VelnoMex.Component.Textbox_rng)(frm, "Textbox_rng1").SetRange(src.Range("A1:B2"))
        Dim shown = Dismissing(Sub() Field(Of Button)(frm, "Button1").PerformClick())
        Assert.NotNull(Field(Of VelnoMex.Component.Textbox_rng)(frm, "Textbox_rng1").GetRange())
        frm.Close()

        Dim target = CType(GLB.xlApp.Workbooks.Add().Worksheets(1), Excel.Worksheet)
        target.Activate()
        ' As the ribbon's 添加 does once its dialog says OK (the list may have been read already).
        Run("Template", "Template_Init")
        ' Template_Init re-reads the stored list, so the dynamic menu's content includes the
        ' template just saved.
        Assert.Contains("底稿一", CallBack.dmTemplate_getContent(New Ctl("dm_Template")))
        ' The item button carries the template name in its tag. Inserting it copies the range into
        ' the active target sheet at the same addresses, so A1 = 项目 and B2 = 42.
        shown = Dismissing(Sub() CallBack.btn_TemplateItem_act(New TagCtl("btn_TemplateItem1", "底稿一")))
        Assert.True(shown.Count = 0, String.Join(" | ", shown))
        Assert.Equal("项目", CStr(target.Range("A1").Value))
        Assert.Equal(42.0, CDbl(target.Range("B2").Value))
        ' Templates live in the registry (at most 30), which outlives the run: this one goes.
        Run("Template", "Template_Init")
        ' fp is unique to this run, so exactly one stored entry matches. It is removed and the
        ' remaining list is written back.
        Dim list = CType(Run("Template", "Template_GetList"), IList)
        list.Remove(list.Cast(Of Object)().Single(Function(t) CStr(t.GetType().GetField("fp").GetValue(t)) = fp))
        Run("Template", "Template_SaveSetting", list)
    End Sub

    <Fact>
    Sub Sms_FromTheSheet_ThroughTheGateway()
        ' Stores a gateway key pair in the "id,secret" form under the SmsSend settings before the
        ' pane reads it.
        VelnoMex.RegistryHelper.SetValue("SmsSend", "AliyunAccessKey", "key-id,key-secret")
        ' A new workbook is activated before DoInit, which adds the 发送短信 sheet that the test then
        ' fills in.
        GLB.xlApp.Workbooks.Add().Activate()
        Dim pane As New SendSms_Pane
        Dim host As New Form
        host.Controls.Add(pane)
        host.Show()
        pane.DoInit()
        Dim ws = CType(GLB.xlApp.ActiveWorkbook.Worksheets("发送短信"), Excel.Worksheet)
        ' Row 3 is the first filled row. After the send, the pane writes each row's status into
        ' column L, where 已发送 marks the row as sent.
        ws.Range("A3").Value = "13800000000" : ws.Range("B3").Value = "团队协作" : ws.Range("C3").Value = "通知"
        ws.Range("D3").Value = "张三" : ws.Range("E3").Value = "明天开会"
        Dim shown = Dismissing(Sub() Field(Of Button)(pane, "Button1").PerformClick())
        host.Close()
        Assert.True(shown.Count = 0, String.Join(" | ", shown))
        Assert.Equal("已发送", CStr(ws.Range("L3").Value))
    End Sub

    <Fact>
    Sub Sms_ABlankRowBetween_TheOthersAreStillSent()
        VelnoMex.RegistryHelper.SetValue("SmsSend", "AliyunAccessKey", "key-id,key-secret")
        GLB.xlApp.Workbooks.Add().Activate()
        Dim pane As New SendSms_Pane
        Dim host As New Form
        host.Controls.Add(pane)
        host.Show()
        pane.DoInit()
        Dim ws = CType(GLB.xlApp.ActiveWorkbook.Worksheets("发送短信"), Excel.Worksheet)
        ' Row 4 left empty between two filled rows.
        For Each r In {3, 5}
            ' Rows 3 and 5 are filled and row 4 is left blank. The numbers get the row as their
            ' last digit: 13800000003 and 13800000005.
            ws.Range("A" & r).Value = "1380000000" & r : ws.Range("B" & r).Value = "团队协作" : ws.Range("C" & r).Value = "通知"
            ws.Range("D" & r).Value = "张三" : ws.Range("E" & r).Value = "明天开会"
        Next
        Dim shown = Dismissing(Sub() Field(Of Button)(pane, "Button1").PerformClick())
        Dim button = Field(Of Button)(pane, "Button1")
        ' Read before the host closes. An enabled button showing 开始发送 means the sending loop ran
        ' past the blank row and reset the button.
        Dim ready = button.Enabled AndAlso button.Text = "开始发送"
        host.Close()
        Assert.True(shown.Count = 0, String.Join(" | ", shown))
        Assert.Equal("已发送|已发送", CStr(ws.Range("L3").Value) & "|" & CStr(ws.Range("L5").Value))
        Assert.True(ready)
    End Sub

    <Fact>
    Sub FilePane_AttributesOfAFile()
        Dim f = Path.Combine(Root, "attr.txt")
        File.WriteAllText(f, New String("x"c, 2048))
        Dim fa As New FormAttributes(f)
        Assert.Equal("attr.txt", fa.FileName)
        ' 2048 bytes are shown as 2.00KB, that is 2048 / 1024 with two decimals.
        Assert.Equal("2.00KB", fa.FileLength)
        fa.Close()
    End Sub
End Class
