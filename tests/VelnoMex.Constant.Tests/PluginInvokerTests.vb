Imports System.IO
Imports Microsoft.Office.Core
Imports Xunit

Public Class PluginInvokerTests
    ''' <summary>
    ''' A bare file name, not a rooted path; the first test checks that it is found under
    ''' BaseDirectory\Plugins\TestPlugin.
    ''' </summary>
    Private Const Dll As String = "TestPlugin.dll"
    Private Const TypeName As String = "TestPlugin.Main"

    ''' <summary>
    ''' Only Id is set; Context and Tag stay Nothing, which is enough for the test plug-in, since it
    ''' reads nothing but Id.
    ''' </summary>
    Private Class Ctl
        Implements IRibbonControl
        Public Sub New(id As String)
            Me.Id = id
        End Sub
        Public ReadOnly Property Id As String Implements IRibbonControl.Id
        Public ReadOnly Property Context As Object Implements IRibbonControl.Context
        Public ReadOnly Property Tag As String Implements IRibbonControl.Tag
    End Class

    <Fact>
    Public Sub LoadsFromPluginsFolder_StartsOnce_ForwardsActions()
        ' The first action loads and starts the plug-in, so the expected record begins with a
        ' single "Startup" and is not restarted by the hot-key call after it.
        PluginInvoker.Btn_Action(Dll, TypeName, New Ctl("btnOne"))
        PluginInvoker.HotKey_Action(Dll, TypeName, "F8", "tag1")

        Dim plugin = PluginInvoker.GetPlugin(Dll, TypeName)
        ' Comparing the assembly location shows the type came from the Plugins subfolder and not
        ' from a copy next to the tests.
        Assert.Equal(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Plugins", "TestPlugin", Dll),
                     plugin.GetType().Assembly.Location)
        Assert.Equal("Startup;Btn_Action:btnOne;HotKey:F8:tag1",
                     PluginInvoker.GetLabel_Action(Dll, TypeName, New Ctl("lbl")))
    End Sub

    <Fact>
    Public Sub Shutdown_StopsThePlugin_AndTheNextCallStartsAFreshOne()
        ' A rooted path is its own key, so this test has an instance of its own.
        Dim dllPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Plugins", "TestPlugin", Dll)
        Dim first = DirectCast(PluginInvoker.GetPlugin(dllPath, TypeName), IRibbonPlugin)

        PluginInvoker.Shutdown(dllPath, TypeName)

        Assert.False(PluginInvoker.IsLoaded(dllPath, TypeName))
        ' Reading the old instance directly, not through the invoker, shows that Shutdown reached
        ' it and was logged after Startup.
        Assert.Equal("Startup;Shutdown", first.GetLabel_Action("", Nothing))
        ' Going through the invoker after shutdown creates a new instance, so its record holds
        ' nothing but its own Startup.
        Assert.Equal("Startup", PluginInvoker.GetLabel_Action(dllPath, TypeName, New Ctl("lbl")))
    End Sub

    <Fact>
    Public Sub TypeThatIsNoPlugin_IsRefused_AndNotRegistered()
        ' A public type that does not implement the plug-in interface fails the cast, and the
        ' failed load must leave no entry behind.
        Assert.Throws(Of InvalidCastException)(Function() PluginInvoker.GetPlugin(Dll, "TestPlugin.NotAPlugin"))
        Assert.False(PluginInvoker.IsLoaded(Dll, "TestPlugin.NotAPlugin"))
    End Sub
End Class
