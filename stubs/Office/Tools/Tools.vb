' Stand-in for the VSTO runtime (Microsoft.Office.Tools, Microsoft.Office.Tools.Excel, Microsoft.Office.Tools.Ribbon,
' Microsoft.VisualStudio.Tools.Applications.Runtime): the add-in base class the host starts, task panes and the
' factory that hands out their collections. A host program shows the panes through CustomTaskPaneCollection.PaneAdded.
Imports System.Windows.Forms
Imports Microsoft.Office.Core

Namespace Microsoft.VisualStudio.Tools.Applications.Runtime
    <AttributeUsage(AttributeTargets.Class)>
    Public NotInheritable Class StartupObjectAttribute
        Inherits Attribute
        Public ReadOnly Property Index As Integer
        Public Sub New(index As Integer)
            Me.Index = index
        End Sub
    End Class

    ''' <summary>The cached-data service of a document; an add-in without a document gets none.</summary>
    Public Interface ICachedDataProvider
        ReadOnly Property IsCacheInitialized As Boolean
        Sub FillCachedData(host As Object)
        Sub StartCaching(host As Object, memberName As String)
        Sub StopCaching(host As Object, memberName As String)
        Function IsCached(host As Object, memberName As String) As Boolean
        Function NeedsFill(host As Object, memberName As String) As Boolean
    End Interface
End Namespace

Namespace Microsoft.Office.Tools
    ''' <summary>Base of a VSTO add-in: the host calls Initialize, then FinishInitialization (which raises Startup), and Shutdown at the end.</summary>
    Public MustInherit Class AddInBase
        Implements System.ComponentModel.ISupportInitialize

        Public Event Startup As EventHandler
        Public Event Shutdown As EventHandler

        ''' <summary>The host item the add-in asks for by type (the Excel Application); set by the host before Initialize.</summary>
        Public Shared Property HostApplication As Object

        Protected Sub New()
        End Sub
        ''' <summary>The constructor VSTO's generated ThisAddIn calls; the factory and ids are not needed here.</summary>
        Protected Sub New(factory As Object, serviceProvider As IServiceProvider, primaryCookie As String, identifier As String)
        End Sub
        Protected Sub New(factory As Factory, serviceProvider As IServiceProvider, primaryCookie As String, identifier As String)
        End Sub

        Public ReadOnly Property DataHost As Microsoft.VisualStudio.Tools.Applications.Runtime.ICachedDataProvider

        ''' <summary>
        ''' The type and cookie are ignored and the result is the shared HostApplication cast to T,
        ''' whereas VSTO looks the host item up through its service provider.
        ''' </summary>
        Public Function GetHostItem(Of T)(type As Type, primaryCookie As String) As T
            Return CType(HostApplication, T)
        End Function

        Protected Overridable Sub Initialize()
        End Sub
        Protected Overridable Sub FinishInitialization()
        End Sub
        Protected Overridable Sub InitializeDataBindings()
        End Sub
        Protected Overridable Sub OnStartup()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub
        Protected Overridable Sub OnShutdown()
            RaiseEvent Shutdown(Me, EventArgs.Empty)
        End Sub
        Protected Overridable Function CreateRibbonExtensibilityObject() As IRibbonExtensibility
            Return Nothing
        End Function
        Protected Overridable Function RequestComAddInAutomationService() As Object
            Return Nothing
        End Function
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ' What Excel's VSTO loader does, in its order; the host program calls these.
        Public Sub HostInitialize()
            Initialize()
            InitializeDataBindings()
        End Sub
        Public Sub HostStartup()
            FinishInitialization()
        End Sub
        Public Function HostRibbon() As IRibbonExtensibility
            Return CreateRibbonExtensibilityObject()
        End Function
        Public Function HostAutomationService() As Object
            Return RequestComAddInAutomationService()
        End Function
        Public Sub HostShutdown()
            OnShutdown()
        End Sub
    End Class

    Public Class CustomTaskPane
        Implements IDisposable
        Private _visible As Boolean
        Private _dock As MsoCTPDockPosition = MsoCTPDockPosition.msoCTPDockPositionRight
        Private _width As Integer = 250
        Private _height As Integer = 200
        Public Event VisibleChanged As EventHandler
        Public Event DockPositionChanged As EventHandler
        ''' <summary>The host raises this to re-lay out its window.</summary>
        Public Event LayoutChanged As EventHandler

        Private _disposed As Boolean
        ''' <summary>The panes not yet disposed: one on a workbook's window goes when that workbook closes (Excel 2013 on, one window per workbook).</summary>
        Private Shared ReadOnly _open As New List(Of CustomTaskPane)
        Friend Shared Sub WindowClosed(window As Object)
            For Each p In _open.Where(Function(x) x.Window IsNot Nothing AndAlso x.Window Is window).ToArray()
                p.Dispose()
            Next
        End Sub

        Public Sub New(control As UserControl, title As String, window As Object)
            Me.Control = control
            Me.Title = title
            Me.Window = window
            _open.Add(Me)
        End Sub
        Public ReadOnly Property Control As UserControl
        Public ReadOnly Property Title As String
        Public ReadOnly Property Window As Object
        Public Property DockPositionRestrict As MsoCTPDockPositionRestrict
        Public Property Visible As Boolean
            Get
                If _disposed Then Throw New ObjectDisposedException("CustomTaskPane")
                Return _visible
            End Get
            Set(value As Boolean)
                If _disposed Then Throw New ObjectDisposedException("CustomTaskPane")
                If _visible = value Then Return
                _visible = value
                RaiseEvent LayoutChanged(Me, EventArgs.Empty)
                RaiseEvent VisibleChanged(Me, EventArgs.Empty)
            End Set
        End Property
        ''' <summary>
        ''' Any position is accepted and both events fire even when it is unchanged, whereas Office
        ''' raises an error for a position that DockPositionRestrict forbids.
        ''' </summary>
        Public Property DockPosition As MsoCTPDockPosition
            Get
                Return _dock
            End Get
            Set(value As MsoCTPDockPosition)
                _dock = value
                RaiseEvent LayoutChanged(Me, EventArgs.Empty)
                RaiseEvent DockPositionChanged(Me, EventArgs.Empty)
            End Set
        End Property
        ''' <summary>
        ''' Width takes any value at any dock, whereas Office raises an error when Width is set on a
        ''' pane docked at the top or bottom.
        ''' </summary>
        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                RaiseEvent LayoutChanged(Me, EventArgs.Empty)
            End Set
        End Property
        ''' <summary>
        ''' Height takes any value at any dock, whereas Office raises an error when Height is set on
        ''' a pane docked at the left or right.
        ''' </summary>
        Public Property Height As Integer
            Get
                Return _height
            End Get
            Set(value As Integer)
                _height = value
                RaiseEvent LayoutChanged(Me, EventArgs.Empty)
            End Set
        End Property
        Public Sub Dispose() Implements IDisposable.Dispose
            If _disposed Then Return
            Visible = False
            _disposed = True
            _open.Remove(Me)
            CustomTaskPaneCollection.RaiseRemoved(Me)
        End Sub
    End Class

    Public Class CustomTaskPaneCollection
        Implements IEnumerable(Of CustomTaskPane), IDisposable, System.ComponentModel.ISupportInitialize
        Private ReadOnly _items As New List(Of CustomTaskPane)
        ''' <summary>Raised for every pane an add-in adds or removes, so the host program can dock it in its window.</summary>
        Public Shared Event PaneAdded As EventHandler
        Public Shared Event PaneRemoved As EventHandler
        Friend Shared Sub RaiseRemoved(p As CustomTaskPane)
            RaiseEvent PaneRemoved(p, EventArgs.Empty)
        End Sub
        ''' <summary>
        ''' With no window the pane belongs to no workbook window, so WindowClosed never disposes
        ''' it, whereas VSTO's two-argument Add places the pane in the active window.
        ''' </summary>
        Public Function Add(control As UserControl, title As String) As CustomTaskPane
            Return Add(control, title, Nothing)
        End Function
        Public Function Add(control As UserControl, title As String, window As Object) As CustomTaskPane
            Dim p As New CustomTaskPane(control, title, window)
            _items.Add(p)
            RaiseEvent PaneAdded(p, EventArgs.Empty)
            Return p
        End Function
        Public Function Remove(customTaskPane As CustomTaskPane) As Boolean
            customTaskPane.Dispose()
            Return _items.Remove(customTaskPane)
        End Function
        Public Sub RemoveAt(index As Integer)
            Remove(_items(index))
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As CustomTaskPane
            Get
                Return _items(index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            For Each p In _items.ToArray()
                p.Dispose()
            Next
            _items.Clear()
        End Sub
        Public Function GetEnumerator() As IEnumerator(Of CustomTaskPane) Implements IEnumerable(Of CustomTaskPane).GetEnumerator
            Return _items.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

    ''' <summary>Smart tags are gone from Excel; the collection only has to exist.</summary>
    Public Class SmartTagCollection
        Implements IDisposable, System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace

Namespace Microsoft.Office.Tools
    Public MustInherit Class Factory
    End Class
End Namespace

Namespace Microsoft.Office.Tools.Ribbon
    Public Class RibbonFactory
    End Class

    ''' <summary>Collection of designer ribbons; this suite builds its ribbon from XML, so it stays empty.</summary>
    Public MustInherit Class RibbonCollectionBase
        Protected Sub New(factory As RibbonFactory)
        End Sub
    End Class
End Namespace

Namespace Microsoft.Office.Tools.Excel
    ''' <summary>The factory the host hands the add-in; it creates the add-in's collections.</summary>
    Public Class ApplicationFactory
        Inherits Microsoft.Office.Tools.Factory
        Public Function CreateCustomTaskPaneCollection(serviceProvider As IServiceProvider, hostContext As Object, primaryCookie As String, identifier As String, containerComponent As Object) As Microsoft.Office.Tools.CustomTaskPaneCollection
            Return New Microsoft.Office.Tools.CustomTaskPaneCollection()
        End Function
        Public Function CreateSmartTagCollection(serviceProvider As IServiceProvider, hostContext As Object, primaryCookie As String, identifier As String, containerComponent As Object) As Microsoft.Office.Tools.SmartTagCollection
            Return New Microsoft.Office.Tools.SmartTagCollection()
        End Function
        Public Function GetRibbonFactory() As Microsoft.Office.Tools.Ribbon.RibbonFactory
            Return New Microsoft.Office.Tools.Ribbon.RibbonFactory()
        End Function
    End Class
End Namespace

Namespace Microsoft.Office.Tools.Excel.Extensions
    Public Module ExcelExtensions
    End Module
End Namespace
