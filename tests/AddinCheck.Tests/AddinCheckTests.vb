Imports System.IO
Imports System.Windows.Forms
Imports AddinCheck
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' Each test runs against a file-backed registry in a temp folder, so keys written here never reach
''' a real machine registry.
''' </summary>
Public Class AddinCheckTests
    Private Const AddinKey As String = "Software\Microsoft\Office\Excel\Addins\" & glb.AddinName
    ''' <summary>
    ''' Being a shared field, this runs once, when the class is first used, so the registry store is
    ''' moved before any constructor touches Registry.
    ''' </summary>
    Private Shared ReadOnly Store As String = NewRegistryStore()
    Private ReadOnly addinFile As String = Path.Combine(Store, "VelnoMex.vsto")

    ''' <summary>Points Mono's registry (HKCU and HKLM) at an empty temp folder before any key is opened.</summary>
    Private Shared Function NewRegistryStore() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "AddinCheck.Tests.registry")
        ' Keys left by an earlier run are wiped, so a run does not start with that run's keys.
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        ' This is Mono's internal registry type; its static user_store and machine_store fields
        ' set the folders the current-user and local-machine hives are kept in.
        Dim kh As Type = GetType(Object).Assembly.GetType("Microsoft.Win32.KeyHandler")
        Dim flags = Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic
        kh.GetField("user_store", flags).SetValue(Nothing, Path.Combine(dir, "user"))
        kh.GetField("machine_store", flags).SetValue(Nothing, Path.Combine(dir, "machine"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    Public Sub New()
        ' An empty .vsto file in the store gives the manifest path written by SetAddin a real file
        ' to point at.
        File.WriteAllText(addinFile, "")
        ' xUnit builds a new instance for every test, so each test starts from empty hives; the
        ' False argument keeps a missing tree from throwing.
        Registry.CurrentUser.DeleteSubKeyTree("Software", False)
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE", False)
    End Sub

    ''' <summary>Runs a call that ends in a MsgBox and closes the box.</summary>
    Private Shared Sub CloseMsgBox(ByVal act As Action)
        ' A Forms timer ticks only while a message loop runs; the message box's own modal loop
        ' runs it, and every 300 ms each form in OpenForms is closed, which ends the box and lets
        ' the act return.
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub() Application.OpenForms.Cast(Of Form).ToList().ForEach(Sub(f) f.Close())
        t.Start()
        act()
        t.Dispose()
    End Sub

    Private Sub SetAddin(ByVal loadBehavior As Integer)
        Dim k = Registry.CurrentUser.CreateSubKey(AddinKey)
        k.SetValue("Manifest", "file:///" & addinFile & "|vstolocal")
        ' Written as a DWord so GetValue returns an Integer, which is what Assert.Equal(3, ...)
        ' compares with.
        k.SetValue("LoadBehavior", loadBehavior, RegistryValueKind.DWord)
    End Sub

    Private Sub SetOffice2010(ByVal uninstallName As String)
        ' Office 14.0 is the key Detect reads as Office 2010, the officeVer the first test
        ' expects.
        Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Office\14.0\Excel\InstallRoot").SetValue("Path", Store)
        ' An empty name writes no uninstall entry; with "Office14.HOMESTUDENT" the first test
        ' expects a full, student-version Office.
        If uninstallName <> "" Then Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\" & uninstallName)
    End Sub

    <Fact>
    Public Sub Detect_FillsResultFromRegistry()
        Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v2.0.50727").SetValue("Install", 1)
        Dim v4 = Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full")
        v4.SetValue("Install", 1)
        ' With this Release value under v4\Full the test expects hasNet40 and hasNet45Plus set and
        ' hasNet35 clear.
        v4.SetValue("Release", 461808)
        v4.Close() ' Mono writes values to its store on Close; DetectNet opens the key under another spelling
        SetOffice2010("Office14.HOMESTUDENT")
        SetAddin(3)

        Dim d = glb.Detect()
        Assert.Same(d, glb.gDet)
        ' No v3.5 key is written, which is why hasNet35 must come out False.
        Assert.True(d.isDetected And d.hasNet20 And d.hasNet40 And d.hasNet45Plus And Not d.hasNet35)
        Assert.Equal("2010", d.officeVer)
        Assert.True(d.officeBits > 0 And d.isOfficeFull And d.isOfficeStudentVer And Not d.isOfficeGreen)
        Assert.True(d.isVelnoMexInstalled And d.isVelnoMexRegOK)
    End Sub

    <Fact>
    Public Sub RegisterAndUnregister_WriteAddinKeysAndClearDisabledList()
        SetAddin(0)
        Registry.CurrentUser.CreateSubKey("Software\Microsoft\Office\16.0\Excel\Resiliency\DisabledItems").SetValue("x", New Byte() {1})

        ' LoadBehavior starts at 0 and the 16.0 DisabledItems key exists; registering is expected
        ' to set LoadBehavior to 3, add FriendlyName, keep the manifest and delete that disabled
        ' list.
        CloseMsgBox(Sub() AddinReger.DoRegAddin(glb.AddinName))
        Dim k = Registry.CurrentUser.OpenSubKey(AddinKey)
        Assert.Equal(3, k.GetValue("LoadBehavior"))
        Assert.Equal(glb.AddinName, k.GetValue("FriendlyName"))
        Assert.Equal("file:///" & addinFile & "|vstolocal", k.GetValue("Manifest"))
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\16.0\Excel\Resiliency\DisabledItems"))

        AddinReger.DoUnRegAddin(glb.AddinName)
        Assert.Equal("0", AddinReger.GetAddinLoadBehavior(glb.AddinName))
        Assert.Equal(addinFile, AddinReger.GetAddinFullPath(glb.AddinName))
    End Sub

    <Fact>
    Public Sub StudentRegistration_WritesAndRemovesMachineKeys()
        SetAddin(3)
        CloseMsgBox(Sub() AddinReger.DoRegAddin_StudentVersion(glb.AddinName))
        ' The student version writes under the local-machine hive; the key is opened through the
        ' 64-bit view here and through the default view after unregistering.
        Dim k = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64).OpenSubKey(AddinKey)
        Assert.Equal(3, k.GetValue("LoadBehavior"))
        Assert.Equal("file:///" & addinFile & "|vstolocal", k.GetValue("Manifest"))

        AddinReger.DoUnRegAddin_StudentVersion(glb.AddinName)
        Assert.Null(Registry.LocalMachine.OpenSubKey(AddinKey))
    End Sub

    <Fact>
    Public Sub SolutionList_ShowsFixesForDetectedState()
        ' No uninstall entry, no .NET keys and a disabled add-in: the list should give the
        ' not-full-Office, .NET 4.0 download, Office 2010 SP2 and re-register entries, and neither
        ' the home-student nor the reinstall entry.
        SetOffice2010("")
        SetAddin(0)
        glb.Detect()
        Using frm As New ShowSolution_Form
            frm.Show()
            Dim text = frm.Controls("RichTextBox1").Text
            Assert.Contains("Office不是完整版", text)
            Assert.Contains("下载安装.Net4.0", text)
            Assert.Contains("Office2010补丁sp2", text)
            Assert.Contains("重新注册加载项", text)
            Assert.DoesNotContain("家庭学生版", text)
            Assert.DoesNotContain("重新安装", text)
        End Using
    End Sub
End Class
