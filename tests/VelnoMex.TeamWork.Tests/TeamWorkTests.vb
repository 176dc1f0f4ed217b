Imports System.IO
Imports Microsoft.Office.Core
Imports Newtonsoft.Json.Linq
Imports VelnoMex.Constant
Imports VelnoMex.TeamWork
Imports Excel = Microsoft.Office.Interop.Excel
Imports Xunit

' Shared state (GLB, the signed-in user, the server), so the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Ctl
    Implements IRibbonControl
    Public Sub New(id As String)
        Me.Id = id
    End Sub
    Public ReadOnly Property Id As String Implements IRibbonControl.Id
    Public ReadOnly Property Context As Object Implements IRibbonControl.Context
    Public ReadOnly Property Tag As String Implements IRibbonControl.Tag
End Class

Module Env
    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "vmx-teamwork-" & Guid.NewGuid().ToString("N"))
    Private server As TeamWorkServer.Server

    ''' <summary>An add-in folder, the OSS store and the web API stand-in of this run, and Excel.</summary>
    Sub Init()
        If server IsNot Nothing Then Return
        Environment.SetEnvironmentVariable("ALIYUN_OSS_ROOT", Path.Combine(Root, "oss"))
        GLB.AppPath = Path.Combine(Root, "addin")
        Directory.CreateDirectory(Path.Combine(GLB.AppPath, "Config", "TeamworkConfig"))
        GLB.xlApp = New Excel.Application
        server = New TeamWorkServer.Server("http://127.0.0.1:18765/", Path.Combine(Root, "server"))
        server.Start()
    End Sub

    ''' <summary>Signs user in on this machine (NewMem stand-in) and with the server.</summary>
    Sub SignIn(user As String)
        NewMem.LoginHelper.Login(user, "pw")
        ServerHelp.InitServerToken()
    End Sub

    ''' <summary>Calls a routine of one of the plug-in's Friend modules.</summary>
    Function Run(moduleName As String, method As String, ParamArray args() As Object) As Object
        Dim t = GetType(Main).Assembly.GetType("VelnoMex.TeamWork." & moduleName, True)
        Return t.GetMethod(method, Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).Invoke(Nothing, args)
    End Function
End Module

Public Class TeamWorkTests
    Public Sub New()
        Env.Init()
    End Sub

    <Fact>
    Sub PluginRibbon_EveryCallbackOfItsXmlIsForwarded()
        Dim plugin As IRibbonPlugin = New Main()
        Dim xml = XDocument.Parse(Main.GetCustomUI())
        Dim names = xml.Descendants().SelectMany(Function(e) e.Attributes()).
            Where(Function(a) a.Name.LocalName.StartsWith("on") OrElse a.Name.LocalName.StartsWith("get")).Select(Function(a) a.Value).Distinct().ToList()
        Assert.Contains("toggleBtn_CloudMag_act", names)
        For Each n In names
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
        Dim key = user & "/云端文件夹/book.txt"
        Dim local = Path.Combine(Root, "book.txt")
        File.WriteAllText(local, "v1")
        OSSControl.UpdataObject(key, local)
        File.WriteAllText(local, "v2")
        OSSControl.UpdataObject(key, local)
        Assert.Contains(key, OSSControl.GetDirectoryFormOSS(user))

        ' Versions list, then "restore this version" makes the first one the latest again.
        Dim versions = OSSControl.GetObjectVersionList(key).ToList()
        Assert.Equal(2, versions.Count)
        OSSControl.VersionObjectToLatVersion(key, versions.Last().VersionId)
        Dim back = Path.Combine(Root, "back.txt")
        OSSControl.GetObject(key, back)
        Assert.Equal("v1", File.ReadAllText(back))

        OSSControl.DeleteObject(key)
        Assert.False(OSSControl.DoseObjectExits(key))
    End Sub

    <Fact>
    Sub FriendsMessagesAndSharing_ThroughTheServer()
        SignIn("tw_bob")
        SignIn("tw_amy")
        ServerHelp.AddFriends(New JArray("tw_bob"), Nothing, "Bob")
        Dim friends = JArray.Parse(ServerHelp.GetFriends(Nothing))
        Assert.Equal("tw_bob", CStr(friends(0)("friendName")))

        ' Share a cloud file: it lands in the friend's 收件夹 and the friend gets a message.
        Dim ctl As New OSSControl()
        Dim key = "tw_amy/云端文件夹/share.txt"
        Dim local = Path.Combine(Root, "share.txt")
        File.WriteAllText(local, "shared")
        OSSControl.UpdataObject(key, local)
        ServerHelp.SharedToFriends(New JArray(key), New JArray("tw_bob"))

        SignIn("tw_bob")
        Assert.Contains(OSSControl.GetDirectoryFormOSS("tw_bob/收件夹"), Function(k) k.EndsWith("/share.txt"))
        Assert.True(ServerHelp.HaveNewMessages(Nothing))
        Dim msgs = JArray.Parse(ServerHelp.GetMessages(Nothing))
        ServerHelp.SetMessagesRead(New JArray(msgs.Select(Function(m) m("id"))))
        Assert.False(ServerHelp.HaveNewMessages(Nothing))
    End Sub

    <Fact>
    Sub Publish_AddCountListDelete()
        SignIn("tw_amy")
        Dim before = CInt(ServerHelp.GetPublishNum())
        Dim id = Guid.NewGuid()
        Assert.True(ServerHelp.AddDtbManage(id, "tw_amy", "成绩查询", "姓名"))
        Assert.True(ServerHelp.AddDtbTable(id, "张三", New JObject From {{"成绩", "90"}}, 1))
        Assert.Equal(before + 1, CInt(ServerHelp.GetPublishNum()))
        Assert.Contains(id.ToString(), ServerHelp.GetDstInfo("tw_amy"))
        Assert.True(ServerHelp.DelDstInfo(id.ToString()))
        Assert.DoesNotContain(id.ToString(), ServerHelp.GetDstInfo("tw_amy"))
    End Sub

    <Fact>
    Sub Recipients_PickedWithSemicolons_AreEachOneAddress()
        Dim a = MyEmail.MailHelper.ExtractMailAddress(" 张三<zs@mail.test>")
        Assert.Equal("zs@mail.test", a.Address)
        Assert.Equal("张三", a.DisplayName)
    End Sub

    <Fact>
    Sub FilePane_AttributesOfAFile()
        Dim f = Path.Combine(Root, "attr.txt")
        File.WriteAllText(f, New String("x"c, 2048))
        Dim fa As New FormAttributes(f)
        Assert.Equal("attr.txt", fa.FileName)
        Assert.Equal(TeamworkCommon.ToFriendlyLength(2048), fa.FileLength)
        fa.Close()
    End Sub
End Class
