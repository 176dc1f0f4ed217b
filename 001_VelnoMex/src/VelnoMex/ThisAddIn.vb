' Entry point of the Excel add-in. The constructor registers the host's ApplicationFactory with
' HostServices. Initialize obtains the Excel Application host item, registers this instance with
' HostServices and creates the task pane and smart tag collections. BeginInitialization,
' EndInitialization and OnShutdown all use those collections. The Startup handler fills shared
' state and starts backup, input lists, hotkeys and plug-ins, then runs the registration checks.
' On shutdown both collections are disposed and the Shutdown handler stops the plug-ins.
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Windows.Forms
Imports AddInGlobals
Imports ColorPalette
Imports Dialogs
Imports HostBridge
Imports InputLists
Imports Resources
Imports WorkbookBackup


Namespace VelnoMex
    <Microsoft.VisualStudio.Tools.Applications.Runtime.StartupObject(0)>
    <System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")>
    Public NotInheritable Class ThisAddIn
        Inherits Microsoft.Office.Tools.AddInBase

        ''' <summary>
        ''' Stays Nothing until InitializeControls runs, so BeginInitialization and OnShutdown
        ''' depend on Initialize having run first.
        ''' </summary>
        Public WithEvents CustomTaskPanes As Microsoft.Office.Tools.CustomTaskPaneCollection

        ''' <summary>
        ''' Created alongside CustomTaskPanes and disposed with it in OnShutdown.
        ''' </summary>
        Friend WithEvents VstoSmartTags As Microsoft.Office.Tools.SmartTagCollection

        ''' <summary>
        ''' The Startup handler copies this into AddInState and reads its Version, so Initialize
        ''' must assign it first.
        ''' </summary>
        <GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "10.0.0.0")>
        Friend WithEvents Application As Excel.Application

        ''' <summary>
        ''' Created on first request by RequestComAddInAutomationService, so repeated requests
        ''' return the same AddInUtilities object.
        ''' </summary>
        Private utilities As AddInUtilities

        <DebuggerNonUserCode()>
        <GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "10.0.0.0")>
        <EditorBrowsable(EditorBrowsableState.Never)>
        Public Sub New(ByVal factory As Global.Microsoft.Office.Tools.Excel.ApplicationFactory, ByVal serviceProvider As Global.System.IServiceProvider)
            MyBase.New(factory, serviceProvider, "AddIn", "ThisAddIn")
            ' The factory slot in HostServices can be set only once, so constructing a second
            ' ThisAddIn in the same AppDomain throws NotSupportedException here.
            HostServices.SetApplicationFactory(factory)
        End Sub

        <DebuggerNonUserCode()>
        <GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "10.0.0.0")>
        <EditorBrowsable(EditorBrowsableState.Never)>
        Protected Overrides Sub Initialize()
            MyBase.Initialize()
            Me.Application = Me.GetHostItem(Of Excel.Application)(GetType(Excel.Application), StringTable.GetString(31246))
            ' Like the factory, this can be set only once; it makes the instance reachable through
            ' HostServices from code that holds no reference to it.
            HostServices.ThisAddIn = Me
            Global.System.Windows.Forms.Application.EnableVisualStyles()
            ' Order matters here: InitializeControls creates the collections that the begin and
            ' end initialization calls dereference.
            Me.InitializeCachedData()
            Me.InitializeControls()
            Me.InitializeComponents()
            Me.InitializeData()
        End Sub

        <DebuggerNonUserCode()>
        <GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "10.0.0.0")>
        <EditorBrowsable(EditorBrowsableState.Never)>
        Protected Overrides Sub FinishInitialization()
            Me.OnStartup()
        End Sub

        <DebuggerNonUserCode()>
        <GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "10.0.0.0")>
        <EditorBrowsable(EditorBrowsableState.Never)>
        Protected Overrides Sub InitializeDataBindings()
            Me.BeginInitialization()
            Me.BindToData()
            Me.EndInitialization()
        End Sub

        <DebuggerNonUserCode()>
        <GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "10.0.0.0")>
        <EditorBrowsable(EditorBrowsableState.Never)>
        Private Sub InitializeCachedData()
            ' With no data host there is no cached data to restore, so the method returns without
            ' touching the cache.
            If (Me.DataHost Is Nothing) Then
                Return
            End If
            If Me.DataHost.IsCacheInitialized Then
                Me.DataHost.FillCachedData(Me)
            End If
        End Sub

        <DebuggerNonUserCode()>
        <GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "10.0.0.0")>
        <EditorBrowsable(EditorBrowsableState.Never)>
        Private Sub InitializeData()
        End Sub

        <DebuggerNonUserCode()>
        <GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "10.0.0.0")>
        <EditorBrowsable(EditorBrowsableState.Never)>
        Private Sub BindToData()
        End Sub

        <DebuggerNonUserCode()>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Private Sub StartCaching(ByVal memberName As String)
            Me.DataHost.StartCaching(Me, memberName)
        End Sub

        <DebuggerNonUserCode()>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Private Sub StopCaching(ByVal memberName As String)
            Me.DataHost.StopCaching(Me, memberName)
        End Sub

        <DebuggerNonUserCode()>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Private Function IsCached(ByVal memberName As String) As Boolean
            Return Me.DataHost.IsCached(Me, memberName)
        End Function

        <DebuggerNonUserCode()>
        <GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "10.0.0.0")>
        <EditorBrowsable(EditorBrowsableState.Never)>
        Private Sub BeginInitialization()
            Me.BeginInit()
            ' Each collection begins initialization after the add-in itself, and EndInitialization
            ' ends them in reverse order so the nesting stays balanced.
            Me.CustomTaskPanes.BeginInit()
            Me.VstoSmartTags.BeginInit()
        End Sub

        <DebuggerNonUserCode()>
        <GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "10.0.0.0")>
        <EditorBrowsable(EditorBrowsableState.Never)>
        Private Sub EndInitialization()
            Me.VstoSmartTags.EndInit()
            Me.CustomTaskPanes.EndInit()
            Me.EndInit()
        End Sub

        <DebuggerNonUserCode()>
        <GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "10.0.0.0")>
        <EditorBrowsable(EditorBrowsableState.Never)>
        Private Sub InitializeControls()
            ' Both collections come from the factory registered in the constructor; if that
            ' registration had not run, GetApplicationFactory would return Nothing and these calls
            ' would fail.
            Me.CustomTaskPanes = HostServices.GetApplicationFactory().CreateCustomTaskPaneCollection(Nothing, Nothing, StringTable.GetString(31272), StringTable.GetString(31272), Me)
            Me.VstoSmartTags = HostServices.GetApplicationFactory().CreateSmartTagCollection(Nothing, Nothing, StringTable.GetString(31306), StringTable.GetString(31306), Me)
        End Sub

        <DebuggerNonUserCode()>
        <GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "10.0.0.0")>
        <EditorBrowsable(EditorBrowsableState.Never)>
        Private Sub InitializeComponents()
        End Sub

        <DebuggerNonUserCode()>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Private Function NeedsFill(ByVal memberName As String) As Boolean
            Return Me.DataHost.NeedsFill(Me, memberName)
        End Function

        <DebuggerNonUserCode()>
        <GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "10.0.0.0")>
        <EditorBrowsable(EditorBrowsableState.Never)>
        Protected Overrides Sub OnShutdown()
            ' The collections are disposed before the base shutdown runs, in the reverse order of
            ' their creation.
            CType(Me.VstoSmartTags, Global.System.IDisposable).Dispose()
            CType(Me.CustomTaskPanes, Global.System.IDisposable).Dispose()
            MyBase.OnShutdown()
        End Sub

        Private Sub ThisAddIn_Startup() Handles Me.Startup
            ' Any failing statement below is skipped and execution moves to the next one, so one
            ' initializer's error does not stop the rest and no error is reported.
            On Error Resume Next
            MessageDialogs.ShowMessage(StringTable.GetString(31336))
            AddInState._excelApp = Application
            AddInState.InstallFolder = AppDomain.CurrentDomain.BaseDirectory
            GLB.Addin = Me
            ' Val reads only the leading number, so a version string such as "16.0" gives 16.
            GLB.ExcelVersion = Val(Application.Version)
            BackupManager.Initialize()
            ComponentInitializer.Initialize()
            InputListService.Initialize()
            ' The suite's shared parts: function hotkeys, the component undo backup, the worksheet-function add-in.
            Component.HotKeyManager.Init()
            Component.HotKeyManager.StartWatch()
            Component.Backup.Backup_Init()
            Component.UserOperateMag.Init()
            Component.UDF.InitUDFCom()
            ' The installed plug-ins start with the add-in: their Startup registers their hotkeys and formulas.
            For Each p As String() In UserUI.RibbonPlugins
                PluginInvoker.GetPlugin(p(0), p(1))
            Next
            SoftRegAPIVI.SoftRegHelper.InitCheckReg(StringTable.GetString(4142), StringTable.GetString(31384), StringTable.GetString(31398), 30, StringTable.GetString(31424))
            SoftRegAPIVI.VipRegHelper.InitCheckReg(StringTable.GetString(31520))
        End Sub

        '退出时
        Private Sub ThisAddIn_Shutdown() Handles Me.Shutdown
            ' As in Startup, errors are skipped, so ShutdownAll still runs even if the message
            ' fails.
            On Error Resume Next
            MessageDialogs.ShowMessage(StringTable.GetString(31534))
            ' Plug-ins started through PluginInvoker are shut down with the add-in.
            PluginInvoker.ShutdownAll()
        End Sub

        Protected Overrides Function CreateRibbonExtensibilityObject() As Microsoft.Office.Core.IRibbonExtensibility
            ' Returns a new UserUI as the IRibbonExtensibility object that Office asks for the
            ' ribbon definition.
            Return New UserUI()
        End Function

        Protected Overrides Function RequestComAddInAutomationService() As Object
            ' The returned object is what COM callers reach through the add-in's COMAddIn.Object,
            ' and creating it only once keeps that object the same across requests.
            If utilities Is Nothing Then
                utilities = New AddInUtilities()
            End If
            Return utilities
        End Function
    End Class

End Namespace
