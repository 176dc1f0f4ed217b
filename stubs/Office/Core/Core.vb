' Stand-in for Office's shared library (office.dll, namespace Microsoft.Office.Core): the ribbon interfaces,
' command bars, COM add-in list, language settings and the Mso* enumerations the suite calls.
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Core
    Public Enum MsoTriState
        msoTrue = -1
        msoFalse = 0
        msoCTrue = 1
        msoMixed = -2
    End Enum
    Public Enum MsoShapeType
        msoAutoShape = 1
        msoCallout = 2
        msoChart = 3
        msoComment = 4
        msoFreeform = 5
        msoGroup = 6
        msoFormControl = 8
        msoLine = 9
        msoLinkedPicture = 11
        msoPicture = 13
        msoTextBox = 17
    End Enum
    Public Enum MsoAutoShapeType
        msoShapeRectangle = 1
        msoShapeRoundedRectangle = 5
        msoShapeRoundedRectangularCallout = 106
    End Enum
    Public Enum MsoCTPDockPosition
        msoCTPDockPositionLeft = 0
        msoCTPDockPositionTop = 1
        msoCTPDockPositionRight = 2
        msoCTPDockPositionBottom = 3
        msoCTPDockPositionFloating = 4
    End Enum
    Public Enum MsoCTPDockPositionRestrict
        msoCTPDockPositionRestrictNone = 0
        msoCTPDockPositionRestrictNoChange = 1
        msoCTPDockPositionRestrictNoHorizontal = 2
        msoCTPDockPositionRestrictNoVertical = 3
    End Enum
    Public Enum MsoChartElementType
        msoElementLegendRight = 101
    End Enum
    Public Enum MsoControlType
        msoControlButton = 1
        msoControlPopup = 10
    End Enum
    Public Enum MsoAppLanguageID
        msoLanguageIDInstall = 1
        msoLanguageIDUI = 2
    End Enum
    Public Enum MsoShapeStyleIndex
        msoShapeStylePreset1 = 10001
    End Enum

    ' Ribbon callbacks receive the control that was acted on.
    <ComImport, Guid("000C0395-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
    Public Interface IRibbonControl
        ReadOnly Property Id As String
        ReadOnly Property Context As Object
        ReadOnly Property Tag As String
    End Interface

    <ComImport, Guid("000C03A7-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
    Public Interface IRibbonUI
        Sub Invalidate()
        Sub InvalidateControl(ControlID As String)
        Sub InvalidateControlMso(ControlID As String)
        Sub ActivateTab(ControlID As String)
    End Interface

    <ComImport, Guid("000C0396-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
    Public Interface IRibbonExtensibility
        Function GetCustomUI(RibbonID As String) As String
    End Interface

    Public Delegate Sub _CommandBarsEvents_OnUpdateEventHandler()

    Public Class CommandBars
        Implements IEnumerable
        Friend ReadOnly Items As New List(Of CommandBar)
        Public Event OnUpdate As _CommandBarsEvents_OnUpdateEventHandler
        ''' <summary>The host raises this when the selection or the sheet changes, as Excel does.</summary>
        Public Sub RaiseOnUpdate()
            RaiseEvent OnUpdate()
        End Sub
        Default Public ReadOnly Property Item(Index As Object) As CommandBar
            Get
                ' A name no bar has gives Nothing here, where Office raises an error.
                If TypeOf Index Is String Then Return Items.Find(Function(b) b.Name = CStr(Index))
                Return Items(CInt(Index) - 1)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        ''' <summary>
        ''' Position, MenuBar and Temporary are ignored here, unlike Office, which sets the bar's
        ''' position and lifetime from them.
        ''' </summary>
        Public Function Add(Optional Name As Object = Nothing, Optional Position As Object = Nothing, Optional MenuBar As Object = Nothing, Optional Temporary As Object = Nothing) As CommandBar
            Dim b As New CommandBar With {.Name = If(Name, "")}
            Items.Add(b)
            Return b
        End Function
        ''' <summary>Finds a control by type and id over all bars; Nothing when none has it.</summary>
        Public Function FindControl(Optional Type As Object = Nothing, Optional Id As Object = Nothing, Optional Tag As Object = Nothing, Optional Visible As Object = Nothing, Optional Recursive As Object = Nothing) As CommandBarControl
            ' Type, Visible and Recursive are ignored and only each bar's top-level controls are
            ' searched, where Office also searches submenus when Recursive is True.
            For Each b In Items
                For Each c As CommandBarControl In b.Controls
                    If (Id Is Nothing OrElse c.Id = CInt(Id)) AndAlso (Tag Is Nothing OrElse c.Tag = CStr(Tag)) Then Return c
                Next
            Next
            Return Nothing
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class CommandBar
        Public Property Name As String
        Public Property Visible As Boolean = True
        Public Property Enabled As Boolean = True
        Public ReadOnly Property Controls As New CommandBarControls
        ''' <summary>
        ''' Empty here: the bar stays listed, where Office removes it.
        ''' </summary>
        Public Sub Delete()
        End Sub
    End Class

    Public Class CommandBarControls
        Implements IEnumerable
        Friend ReadOnly Items As New List(Of CommandBarControl)
        Default Public ReadOnly Property Item(Index As Object) As CommandBarControl
            Get
                If TypeOf Index Is String Then Return Items.Find(Function(c) c.Caption = CStr(Index))
                Return Items(CInt(Index) - 1)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        ''' <summary>
        ''' Before is ignored and each control is appended at the end, where Office inserts it at
        ''' that position.
        ''' </summary>
        Public Function Add(Optional Type As Object = Nothing, Optional Id As Object = Nothing, Optional Parameter As Object = Nothing, Optional Before As Object = Nothing, Optional Temporary As Object = Nothing) As CommandBarControl
            Dim c As CommandBarControl = If(Type IsNot Nothing AndAlso CInt(Type) = MsoControlType.msoControlPopup, New CommandBarPopup, New CommandBarButton)
            c.Id = If(Id Is Nothing, 1, CInt(Id))
            Items.Add(c)
            Return c
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class CommandBarControl
        Public Property Id As Integer
        Public Property Caption As String = ""
        Public Property Tag As String = ""
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Property BeginGroup As Boolean
        Public Property OnAction As String = ""
        Public Property TooltipText As String = ""
        ''' <summary>
        ''' Execute and Delete do nothing here, where Office runs the control's action or removes
        ''' the control.
        ''' </summary>
        Public Sub Execute()
        End Sub
        Public Sub Delete()
        End Sub
    End Class

    Public Class CommandBarButton
        Inherits CommandBarControl
        Public Property FaceId As Integer
        Public Event Click(Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)
        Public Overloads Sub Execute()
            RaiseEvent Click(Me, False)
        End Sub
    End Class

    Public Class CommandBarPopup
        Inherits CommandBarControl
        Public ReadOnly Property Controls As New CommandBarControls
    End Class

    Public Class COMAddIns
        Implements IEnumerable
        ''' <summary>The add-ins the host loaded.</summary>
        Public ReadOnly Items As New List(Of COMAddIn)
        Default Public ReadOnly Property Item(Index As Object) As COMAddIn
            Get
                If TypeOf Index Is String Then Return Items.Find(Function(a) a.ProgId = CStr(Index))
                Return Items(CInt(Index) - 1)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        Public Sub Update()
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class COMAddIn
        Public Property Description As String = ""
        Public Property ProgId As String = ""
        Public Property Guid As String = ""
        Public Property Connect As Boolean = True
        Public Property [Object] As Object
    End Class

    Public Class LanguageSettings
        Public ReadOnly Property LanguageID(Id As MsoAppLanguageID) As Integer
            Get
                ' Gives the current .NET UI culture's LCID for either Id, where Office reports its
                ' own install or interface language.
                Return Globalization.CultureInfo.CurrentUICulture.LCID
            End Get
        End Property
    End Class
End Namespace
