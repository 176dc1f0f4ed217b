' Stand-in for Excel's add-in loading (the VSTO runtime's part): creates the add-in class, runs its start-up,
' asks it for the ribbon and calls the ribbon's callbacks by name. Usable without a window (tests, scripted runs).
Imports System.Reflection
Imports System.Xml.Linq
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools
Imports Excel = Microsoft.Office.Interop.Excel

Public Class Host
    Public ReadOnly App As Excel.ApplicationClass
    Public Property AddIn As AddInBase
    Public Property RibbonObject As Object
    Public Property Ribbon As RibbonModel

    Public Sub New(Optional app As Excel.ApplicationClass = Nothing)
        Me.App = If(app, New Excel.ApplicationClass())
        ' Mono's System.Web reads web configuration in place of the host's App.config settings at the first
        ' HttpUtility call unless an encoder is set first.
        System.Web.Util.HttpEncoder.Current = New System.Web.Util.HttpEncoder()
        ' As Excel: an automation add-in installed through Application.AddIns offers its functions to formulas.
        Excel.AutomationAddIns.Attach(Me.App)
        ' As in Excel, user32's active window is the host's window while it is in front: under Mono the user32
        ' stand-in (stubs/User32) asks this process for it. Windows' own user32 has no such entry.
        Try
            SetActiveWindowSource(ActiveWindow)
        Catch ex As Exception
        End Try
    End Sub

    Private Delegate Function ActiveWindowSource() As Integer
    Private Declare Sub SetActiveWindowSource Lib "user32" (source As ActiveWindowSource)
    ''' <summary>The active form's handle, 0 when none: the form Mono reports active (a window manager tells it); on
    ''' an X display without one (as under Xvfb), the form holding the keyboard focus, else the newest one shown, as
    ''' the window last opened comes to the front. Kept here for as long as the native side may call it.</summary>
    Private Shared ReadOnly ActiveWindow As ActiveWindowSource = Function()
                                                                     Dim shown = System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().Where(Function(x) x.Visible).ToList()
                                                                     Dim f = If(System.Windows.Forms.Form.ActiveForm, If(shown.FirstOrDefault(Function(x) x.ContainsFocus), shown.LastOrDefault()))
                                                                     Return If(f Is Nothing, 0, f.Handle.ToInt32())
                                                                 End Function

    ''' <summary>Loads the add-in assembly, creates the class marked StartupObject and starts it as Excel does.</summary>
    Public Function LoadAddIn(path As String) As AddInBase
        Dim asm = Assembly.LoadFrom(path)
        Dim types As Type()
        Dim loadErrors = ""
        Try
            types = asm.GetTypes()
        Catch ex As ReflectionTypeLoadException
            types = ex.Types.Where(Function(t) t IsNot Nothing).ToArray()
            loadErrors = String.Join("; ", ex.LoaderExceptions.Select(Function(e) e.Message).Distinct().Take(5))
        End Try
        Dim startType = types.FirstOrDefault(Function(x) x.GetCustomAttributes(GetType(Microsoft.VisualStudio.Tools.Applications.Runtime.StartupObjectAttribute), False).Length > 0)
        If startType Is Nothing Then Throw New TypeLoadException("No class marked StartupObject in " & path & ". " & loadErrors)
        AddInBase.HostApplication = App
        Dim factory As New Microsoft.Office.Tools.Excel.ApplicationFactory()
        Dim ctor = startType.GetConstructor(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {GetType(Microsoft.Office.Tools.Excel.ApplicationFactory), GetType(IServiceProvider)}, Nothing)
        AddIn = DirectCast(If(ctor IsNot Nothing, ctor.Invoke({factory, Nothing}), Activator.CreateInstance(startType, True)), AddInBase)
        AddIn.HostInitialize()
        AddIn.HostStartup()
        RibbonObject = AddIn.HostRibbon()
        If RibbonObject IsNot Nothing Then
            Ribbon = New RibbonModel(Me, DirectCast(RibbonObject, IRibbonExtensibility).GetCustomUI("Microsoft.Excel.Workbook"))
            Ribbon.Load()
        End If
        App.COMAddIns.Items.Add(New COMAddIn With {.ProgId = asm.GetName().Name, .Description = asm.GetName().Name, .[Object] = AddIn.HostAutomationService()})
        Return AddIn
    End Function

    ''' <summary>Registers the worksheet functions of the Excel-DNA add-ins (.dna files) in the folder, through the ExcelDna stand-in's loader.</summary>
    Public Function LoadDnaAddIns(folder As String) As List(Of String)
        Dim names As New List(Of String)
        Dim dll = IO.Path.Combine(folder, "ExcelDna.Integration.dll")
        If Not IO.File.Exists(dll) Then Return names
        Dim loader = Assembly.LoadFrom(dll).GetType("ExcelDna.Integration.XllLoader")
        For Each dna In IO.Directory.GetFiles(folder, "*.dna")
            Try
                names.AddRange(DirectCast(loader.GetMethod("Load").Invoke(Nothing, {App, dna}), IEnumerable(Of String)))
            Catch ex As Exception
                Trace.WriteLine("ExcelHost: " & dna & ": " & ex.GetBaseException().Message)
            End Try
        Next
        Return names
    End Function

    ''' <summary>Calls the callback the ribbon XML names, on the ribbon object, by name.</summary>
    Public Function Invoke(callback As String, ParamArray args() As Object) As Object
        Dim m = RibbonObject.GetType().GetMethods(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static).
            FirstOrDefault(Function(x) String.Equals(x.Name, callback, StringComparison.OrdinalIgnoreCase) AndAlso x.GetParameters().Length = args.Length)
        If m Is Nothing Then Throw New MissingMethodException(RibbonObject.GetType().FullName, callback)
        Try
            Return m.Invoke(If(m.IsStatic, Nothing, RibbonObject), args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>Clicks a ribbon control by id: onAction with (control) or, for toggles and check boxes, (control, pressed).</summary>
    Public Function Click(id As String, Optional pressed As Boolean? = Nothing) As Object
        Return Ribbon.Click(id, pressed)
    End Function

    Public Sub Unload()
        AddIn?.HostShutdown()
        AddIn = Nothing
    End Sub
End Class

''' <summary>The control a callback receives: its id and tag from the ribbon XML.</summary>
Public Class RibbonControl
    Implements IRibbonControl
    Public Sub New(id As String, tag As String, context As Object)
        Me.Id = id
        Me.Tag = tag
        Me.Context = context
    End Sub
    Public ReadOnly Property Id As String Implements IRibbonControl.Id
    Public ReadOnly Property Tag As String Implements IRibbonControl.Tag
    Public ReadOnly Property Context As Object Implements IRibbonControl.Context
End Class

''' <summary>The ribbon XML and its callbacks; InvalidateControl tells the window to read a control's callbacks again.</summary>
Public Class RibbonModel
    Implements IRibbonUI
    Private ReadOnly _host As Host
    Public ReadOnly Root As XElement
    Public Event Invalidated(id As String)

    Public Sub New(host As Host, xml As String)
        _host = host
        Root = XElement.Parse(xml)
    End Sub

    Public Sub Load()
        Dim onLoad = CStr(Root.Attribute("onLoad"))
        If onLoad <> "" Then _host.Invoke(onLoad, Me)
    End Sub

    Public Function Control(el As XElement) As RibbonControl
        Return New RibbonControl(CStr(el.Attribute("id")), CStr(el.Attribute("tag")), _host.App.ActiveWindow)
    End Function

    Private Function Callback(el As XElement, attr As String, ParamArray extra() As Object) As Object
        Dim name = CStr(el.Attribute(attr))
        If String.IsNullOrEmpty(name) Then Return Nothing
        Return _host.Invoke(name, {CObj(Control(el))}.Concat(extra).ToArray())
    End Function

    Public Function Label(el As XElement) As String
        If el.Attribute("getLabel") IsNot Nothing Then Return CStr(Callback(el, "getLabel"))
        Return If(CStr(el.Attribute("label")), "")
    End Function
    Public Function Pressed(el As XElement) As Boolean
        Return el.Attribute("getPressed") IsNot Nothing AndAlso CBool(Callback(el, "getPressed"))
    End Function
    Public Function Enabled(el As XElement) As Boolean
        If el.Attribute("getEnabled") IsNot Nothing Then Return CBool(Callback(el, "getEnabled"))
        Return CStr(el.Attribute("enabled")) <> "false"
    End Function
    Public Function Visible(el As XElement) As Boolean
        If el.Attribute("getVisible") IsNot Nothing Then Return CBool(Callback(el, "getVisible"))
        Return CStr(el.Attribute("visible")) <> "false"
    End Function
    Public Function Image(el As XElement) As Drawing.Image
        Try
            Return TryCast(Callback(el, "getImage"), Drawing.Image)
        Catch
            Return Nothing
        End Try
    End Function
    ''' <summary>A dynamic menu's items, from its getContent XML.</summary>
    Public Function Content(el As XElement) As XElement
        Dim xml = CStr(Callback(el, "getContent"))
        Return If(String.IsNullOrEmpty(xml), New XElement("menu"), XElement.Parse(xml))
    End Function

    ''' <summary>Finds a control by id, in the XML and in the dynamic menus' current content.</summary>
    Public Function Find(id As String) As XElement
        Dim el = Root.Descendants().FirstOrDefault(Function(x) CStr(x.Attribute("id")) = id)
        If el IsNot Nothing Then Return el
        For Each dm In Root.Descendants().Where(Function(x) x.Name.LocalName = "dynamicMenu").ToList()
            el = Content(dm).DescendantsAndSelf().FirstOrDefault(Function(x) CStr(x.Attribute("id")) = id)
            If el IsNot Nothing Then Return el
        Next
        Return Nothing
    End Function

    Public Function Click(id As String, Optional pressed As Boolean? = Nothing) As Object
        Dim el = Find(id)
        If el Is Nothing Then Throw New ArgumentException("No ribbon control has the id " & id)
        Return Click(el, pressed)
    End Function

    Public Function Click(el As XElement, Optional pressed As Boolean? = Nothing) As Object
        Dim kind = el.Name.LocalName
        If kind = "toggleButton" OrElse kind = "checkBox" Then
            Return Callback(el, "onAction", If(pressed, Not Me.Pressed(el)))
        End If
        Return Callback(el, "onAction")
    End Function

    Public Sub Invalidate() Implements IRibbonUI.Invalidate
        RaiseEvent Invalidated(Nothing)
    End Sub
    Public Sub InvalidateControl(ControlID As String) Implements IRibbonUI.InvalidateControl
        RaiseEvent Invalidated(ControlID)
    End Sub
    Public Sub InvalidateControlMso(ControlID As String) Implements IRibbonUI.InvalidateControlMso
    End Sub
    Public Sub ActivateTab(ControlID As String) Implements IRibbonUI.ActivateTab
        RaiseEvent Invalidated("tab:" & ControlID)
    End Sub
End Class
