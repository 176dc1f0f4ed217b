' Loads plugin assemblies from disk by file name, keeps one started instance per DLL-and-type
' pair, and forwards hotkey, side-bar and Office ribbon callbacks to that instance. Every
' forwarding method goes through GetPlugin. On a cache miss, GetPlugin resolves the file path,
' loads or reuses the assembly, constructs the type, caches the instance and calls its Startup.
' Ribbon callbacks also require the instance to implement IRibbonPlugin. Shutdown and ShutdownAll
' call the plugin's Shutdown and evict it, so the next callback creates and starts a fresh
' instance, while loaded assemblies stay cached for the life of the process.
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports Microsoft.Office.Core

''' <summary>
''' Gives access to the host's collection of custom task panes through a single call.
''' </summary>
Public Interface IAddinContext
    Function GetCustomTaskPanes() As Microsoft.Office.Tools.CustomTaskPaneCollection
End Interface

Public Interface IUserUIContext
    Sub ClikControl(controlID As String, onAction As String)
End Interface

''' <summary>
''' GetPlugin calls Startup once, right after construction. Shutdown and ShutdownAll call Shutdown
''' just before the instance leaves the cache.
''' </summary>
Public Interface IPlugin
    Sub Startup()
    Sub Shutdown()
    ''' <summary>
    ''' Both arguments arrive unchanged from PluginInvoker.HotKey_Action, so their meaning is agreed
    ''' between the caller and the plugin.
    ''' </summary>
    Sub HotKey_Action(funName As String, tag As String)
    Sub RightBar_Action(funName As String)
End Interface

''' <summary>
''' Each callback receives a callback name, so one plugin method can serve several ribbon callbacks.
''' The short PluginInvoker overloads pass the interface member's own name, for example
''' "GetLabel_Action".
''' </summary>
Public Interface IRibbonPlugin
    Inherits IPlugin

    Sub Btn_Action(callbackName As String, control As IRibbonControl)
    Function GetPressed_Action(callbackName As String, control As IRibbonControl) As Boolean
    Sub TglBtn_Action(callbackName As String, control As IRibbonControl, pressed As Boolean)
    Function GetImage_Action(callbackName As String, control As IRibbonControl) As Bitmap
    Function GetVisible_Action(callbackName As String, control As IRibbonControl) As Boolean
    Function GetEnabled_Action(callbackName As String, control As IRibbonControl) As Boolean
    Function GetLabel_Action(callbackName As String, control As IRibbonControl) As String
    Function GetContent_Action(callbackName As String, control As IRibbonControl) As String
    Function GetSupertip_Action(callbackName As String, control As IRibbonControl) As String
End Interface

Public NotInheritable Class PluginInvoker
    ''' <summary>
    ''' Keyed by the full resolved file path, case-insensitively, so "C:\App\Plugins\Tools.dll" and
    ''' "c:\app\plugins\TOOLS.DLL" share one entry. Nothing ever removes an entry.
    ''' </summary>
    Private Shared ReadOnly assemblies As New Dictionary(Of String, Assembly)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>
    ''' Keyed by the raw dllName and typeName, not the resolved path. "Tools.dll" and a full path to
    ''' the same file therefore give two instances of one type from one cached assembly.
    ''' </summary>
    Private Shared ReadOnly plugins As New Dictionary(Of String, IPlugin)(StringComparer.OrdinalIgnoreCase)

    Private Sub New()
        ' 防止实例化
    End Sub

    Public Shared Function GetPlugin(dllName As String, typeName As String) As IPlugin
        Dim pluginKey As String = GetPluginKey(dllName, typeName)

        If plugins.ContainsKey(pluginKey) Then
            Return plugins(pluginKey)
        End If

        Dim plugin As IPlugin
        Dim pluginAssembly As Assembly = LoadPlugin(dllName)
        ' Passing True makes a missing type throw a TypeLoadException instead of returning
        ' Nothing.
        Dim pluginType As Type = pluginAssembly.GetType(typeName, True)

        ' The interface check runs before construction, so a type that does not implement IPlugin
        ' is never instantiated.
        If Not GetType(IPlugin).IsAssignableFrom(pluginType) Then
            Throw New InvalidCastException(typeName & " does not implement IPlugin.")
        End If

        ' Needs a public parameterless constructor; Activator.CreateInstance throws otherwise, and
        ' nothing has been cached yet at that point.
        plugin = DirectCast(Activator.CreateInstance(pluginType), IPlugin)
        ' The instance is cached before Startup runs, so a GetPlugin call for the same key made
        ' from inside Startup returns this instance instead of building a second one.
        plugins(pluginKey) = plugin

        Try
            plugin.Startup()
        Catch
            plugins.Remove(pluginKey)
            Throw
        End Try

        Return plugin
    End Function

    ''' <summary>
    ''' A type that implements only IPlugin is still loaded, started and cached by GetPlugin before
    ''' this cast fails, and it remains cached afterwards.
    ''' </summary>
    Public Shared Function GetRibbonPlugin(dllName As String, typeName As String) As IRibbonPlugin
        Dim plugin As IPlugin = GetPlugin(dllName, typeName)

        Dim ribbonPlugin As IRibbonPlugin = TryCast(plugin, IRibbonPlugin)
        If ribbonPlugin Is Nothing Then
            Throw New InvalidCastException(typeName & " does not implement IRibbonPlugin.")
        End If

        Return ribbonPlugin
    End Function

    ''' <summary>
    ''' True from the moment the instance is cached, including while Startup is still running. It
    ''' becomes false again after a failed Startup or a Shutdown.
    ''' </summary>
    Public Shared Function IsLoaded(dllName As String, typeName As String) As Boolean
        Return plugins.ContainsKey(GetPluginKey(dllName, typeName))
    End Function

    Public Shared Sub Shutdown(dllName As String, typeName As String)
        Dim pluginKey As String = GetPluginKey(dllName, typeName)

        If Not plugins.ContainsKey(pluginKey) Then
            Return
        End If

        ' Shutdown runs before removal. If it throws, the entry stays cached and later callbacks
        ' keep using that instance.
        plugins(pluginKey).Shutdown()
        plugins.Remove(pluginKey)
    End Sub

    Public Shared Sub ShutdownAll()
        ' The keys are copied first because removing entries while enumerating plugins.Keys
        ' directly would throw an InvalidOperationException.
        Dim pluginKeys As New List(Of String)(plugins.Keys)

        For Each pluginKey In pluginKeys
            ' This re-check skips keys that were already removed during the loop, for example by a
            ' plugin's Shutdown calling PluginInvoker.Shutdown for another plugin.
            If plugins.ContainsKey(pluginKey) Then
                ' An exception here ends the loop, leaving the remaining plugins started and
                ' cached.
                plugins(pluginKey).Shutdown()
                plugins.Remove(pluginKey)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The first hotkey aimed at a plugin that is not loaded triggers the whole load, construct and
    ''' Startup sequence before the action is forwarded.
    ''' </summary>
    Public Shared Sub HotKey_Action(dllName As String, typeName As String, funName As String, tag As String)
        GetPlugin(dllName, typeName).HotKey_Action(funName, tag)
    End Sub

    Public Shared Sub RightBar_Action(dllName As String,
                                      typeName As String,
                                      funName As String)
        GetPlugin(dllName, typeName).RightBar_Action(funName)
    End Sub

    ''' <summary>
    ''' Short form: the plugin receives the literal callback name "Btn_Action". Each of the other
    ''' short overloads below works the same way with its own name.
    ''' </summary>
    Public Shared Sub Btn_Action(dllName As String,
                                 typeName As String,
                                 control As IRibbonControl)
        Btn_Action(dllName, typeName, "Btn_Action", control)
    End Sub

    Public Shared Sub Btn_Action(dllName As String,
                                 typeName As String,
                                 callbackName As String,
                                 control As IRibbonControl)
        GetRibbonPlugin(dllName, typeName).Btn_Action(callbackName, control)
    End Sub

    Public Shared Function GetPressed_Action(dllName As String,
                                             typeName As String,
                                             control As IRibbonControl) As Boolean
        Return GetPressed_Action(dllName, typeName, "GetPressed_Action", control)
    End Function

    Public Shared Function GetPressed_Action(dllName As String,
                                             typeName As String,
                                             callbackName As String,
                                             control As IRibbonControl) As Boolean
        Return GetRibbonPlugin(dllName, typeName).GetPressed_Action(callbackName, control)
    End Function

    Public Shared Sub TglBtn_Action(dllName As String,
                                    typeName As String,
                                    control As IRibbonControl,
                                    pressed As Boolean)
        TglBtn_Action(dllName, typeName, "TglBtn_Action", control, pressed)
    End Sub

    Public Shared Sub TglBtn_Action(dllName As String,
                                    typeName As String,
                                    callbackName As String,
                                    control As IRibbonControl,
                                    pressed As Boolean)
        GetRibbonPlugin(dllName, typeName).TglBtn_Action(callbackName, control, pressed)
    End Sub

    Public Shared Function GetImage_Action(dllName As String,
                                           typeName As String,
                                           control As IRibbonControl) As Bitmap
        Return GetImage_Action(dllName, typeName, "GetImage_Action", control)
    End Function

    Public Shared Function GetImage_Action(dllName As String,
                                           typeName As String,
                                           callbackName As String,
                                           control As IRibbonControl) As Bitmap
        Return GetRibbonPlugin(dllName, typeName).GetImage_Action(callbackName, control)
    End Function

    Public Shared Function GetVisible_Action(dllName As String,
                                             typeName As String,
                                             control As IRibbonControl) As Boolean
        Return GetVisible_Action(dllName, typeName, "GetVisible_Action", control)
    End Function

    Public Shared Function GetVisible_Action(dllName As String,
                                             typeName As String,
                                             callbackName As String,
                                             control As IRibbonControl) As Boolean
        Return GetRibbonPlugin(dllName, typeName).GetVisible_Action(callbackName, control)
    End Function

    Public Shared Function GetEnabled_Action(dllName As String,
                                             typeName As String,
                                             control As IRibbonControl) As Boolean
        Return GetEnabled_Action(dllName, typeName, "GetEnabled_Action", control)
    End Function

    Public Shared Function GetEnabled_Action(dllName As String,
                                             typeName As String,
                                             callbackName As String,
                                             control As IRibbonControl) As Boolean
        Return GetRibbonPlugin(dllName, typeName).GetEnabled_Action(callbackName, control)
    End Function

    Public Shared Function GetLabel_Action(dllName As String,
                                           typeName As String,
                                           control As IRibbonControl) As String
        Return GetLabel_Action(dllName, typeName, "GetLabel_Action", control)
    End Function

    Public Shared Function GetLabel_Action(dllName As String,
                                           typeName As String,
                                           callbackName As String,
                                           control As IRibbonControl) As String
        Return GetRibbonPlugin(dllName, typeName).GetLabel_Action(callbackName, control)
    End Function

    Public Shared Function GetContent_Action(dllName As String,
                                             typeName As String,
                                             control As IRibbonControl) As String
        Return GetContent_Action(dllName, typeName, "GetContent_Action", control)
    End Function

    Public Shared Function GetContent_Action(dllName As String,
                                             typeName As String,
                                             callbackName As String,
                                             control As IRibbonControl) As String
        Return GetRibbonPlugin(dllName, typeName).GetContent_Action(callbackName, control)
    End Function

    Public Shared Function GetSupertip_Action(dllName As String,
                                              typeName As String,
                                              control As IRibbonControl) As String
        Return GetSupertip_Action(dllName, typeName, "GetSupertip_Action", control)
    End Function

    Public Shared Function GetSupertip_Action(dllName As String,
                                              typeName As String,
                                              callbackName As String,
                                              control As IRibbonControl) As String
        Return GetRibbonPlugin(dllName, typeName).GetSupertip_Action(callbackName, control)
    End Function

    ''' <summary>
    ''' The path is resolved before the cache lookup, so different spellings of one file map to one
    ''' Assembly.
    ''' </summary>
    Private Shared Function LoadPlugin(dllName As String) As Assembly
        Dim pluginPath As String = ResolvePluginPath(dllName)
        Dim pluginAssembly As Assembly

        If assemblies.ContainsKey(pluginPath) Then Return assemblies(pluginPath)

        ' Assembly.LoadFrom throws for a file that is not a valid .NET assembly, and in that case
        ' nothing is cached.
        pluginAssembly = Assembly.LoadFrom(pluginPath)
        assemblies(pluginPath) = pluginAssembly

        Return pluginAssembly
    End Function

    ''' <summary>
    ''' Search order for a relative name such as "Tools.dll" with base directory "C:\App\":
    ''' C:\App\Plugins\Tools\Tools.dll, then C:\App\Plugins\Tools.dll, then C:\App\Tools.dll. The
    ''' first existing file wins.
    ''' </summary>
    Private Shared Function ResolvePluginPath(dllName As String) As String
        ' A rooted path that does not exist falls through to the candidates. Path.Combine returns
        ' a rooted last argument unchanged, so that path is simply checked again and the search
        ' ends in FileNotFoundException.
        If Path.IsPathRooted(dllName) AndAlso File.Exists(dllName) Then
            Return Path.GetFullPath(dllName)
        End If

        Dim baseDir As String = AppDomain.CurrentDomain.BaseDirectory
        ' The folder is named after the file without its extension; for "Sub\Tools.dll" this gives
        ' "Tools".
        Dim pluginFolder As String = Path.GetFileNameWithoutExtension(dllName)
        Dim candidates As String() = {
            Path.Combine(baseDir, "Plugins", pluginFolder, dllName),
            Path.Combine(baseDir, "Plugins", dllName),
            Path.Combine(baseDir, dllName)
        }

        For Each candidate In candidates
            If File.Exists(candidate) Then Return Path.GetFullPath(candidate)
        Next

        ' The exception reports dllName as the caller passed it, not any of the candidate paths
        ' that were tried.
        Throw New FileNotFoundException("Plugin dll not found.", dllName)
    End Function

    ''' <summary>
    ''' Example: "Tools.dll" and "Tools.Main" give "Tools.dll|Tools.Main". The plugins dictionary
    ''' compares these keys case-insensitively.
    ''' </summary>
    Private Shared Function GetPluginKey(dllName As String, typeName As String) As String
        Return dllName & "|" & typeName
    End Function

End Class
