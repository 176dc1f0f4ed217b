' Stand-in for Excel's Application object (Microsoft.Office.Interop.Excel.Application and its coclass): the open
' workbooks, the active workbook/sheet/selection, settings, events, Evaluate/Run/InputBox/Union/Intersect.
Imports System.Windows.Forms

Namespace Microsoft.Office.Interop.Excel
    Public Class ApplicationClass
        Implements Application

        Friend ReadOnly Books As New List(Of WorkbookClass)
        Friend ActiveBook As WorkbookClass
        ''' <summary>The range Copy put on the clipboard (Cut when CutCopyMode is xlCut); Nothing when none.</summary>
        Friend ClipRange As Impl.Range
        Private ReadOnly _workbooks As Workbooks
        Private ReadOnly _wsf As WorksheetFunction
        Private _cutCopy As XlCutCopyMode

        Public Sub New()
            _workbooks = New Workbooks(Me)
            _wsf = New WorksheetFunction(Me)
        End Sub

        Public Event SheetSelectionChange As AppEvents_SheetSelectionChangeEventHandler Implements Application.SheetSelectionChange
        Public Event SheetActivate As AppEvents_SheetActivateEventHandler Implements Application.SheetActivate
        Public Event SheetDeactivate As AppEvents_SheetDeactivateEventHandler Implements Application.SheetDeactivate
        Public Event SheetChange As AppEvents_SheetChangeEventHandler Implements Application.SheetChange
        Public Event NewWorkbook As AppEvents_NewWorkbookEventHandler Implements Application.NewWorkbook
        Public Event WorkbookOpen As AppEvents_WorkbookOpenEventHandler Implements Application.WorkbookOpen
        Public Event WorkbookActivate As AppEvents_WorkbookActivateEventHandler Implements Application.WorkbookActivate
        Public Event WorkbookDeactivate As AppEvents_WorkbookDeactivateEventHandler Implements Application.WorkbookDeactivate
        Public Event WorkbookBeforeClose As AppEvents_WorkbookBeforeCloseEventHandler Implements Application.WorkbookBeforeClose
        Public Event WorkbookBeforeSave As AppEvents_WorkbookBeforeSaveEventHandler Implements Application.WorkbookBeforeSave
        Public Event WindowActivate As AppEvents_WindowActivateEventHandler Implements Application.WindowActivate
        Public Event SheetBeforeDoubleClick As AppEvents_SheetBeforeDoubleClickEventHandler Implements Application.SheetBeforeDoubleClick

        Friend Sub OnSelectionChange(ws As Impl.Worksheet, target As Impl.Range)
            If EnableEvents Then RaiseEvent SheetSelectionChange(ws, target)
            ws.RaiseSelectionChange(target)
            CommandBars.RaiseOnUpdate()
        End Sub
        Friend Sub OnSheetChange(ws As Impl.Worksheet, target As Impl.Range)
            If EnableEvents Then RaiseEvent SheetChange(ws, target)
        End Sub
        Friend Sub OnSheetActivate(ws As Impl.Worksheet, old As Impl.Worksheet)
            If Not EnableEvents Then Return
            If old IsNot Nothing Then RaiseEvent SheetDeactivate(old)
            RaiseEvent SheetActivate(ws)
        End Sub
        Friend Sub OnWorkbookOpened(wb As WorkbookClass, isNew As Boolean, Optional activate As Boolean = True)
            If EnableEvents Then
                If isNew Then RaiseEvent NewWorkbook(wb) Else RaiseEvent WorkbookOpen(wb)
            End If
            If activate Then ActivateBook(wb)
        End Sub
        Friend Sub ActivateBook(wb As WorkbookClass)
            If ActiveBook Is wb Then Return
            Dim old = ActiveBook
            ActiveBook = wb
            If Not EnableEvents Then Return
            If old IsNot Nothing AndAlso Books.Contains(old) Then RaiseEvent WorkbookDeactivate(old)
            If wb IsNot Nothing Then
                RaiseEvent WorkbookActivate(wb)
                RaiseEvent WindowActivate(wb, wb.Window)
            End If
        End Sub
        Friend Function OnBeforeClose(wb As WorkbookClass) As Boolean
            Dim cancel = False
            If EnableEvents Then RaiseEvent WorkbookBeforeClose(wb, cancel)
            Return cancel
        End Function
        Friend Function OnBeforeSave(wb As WorkbookClass, saveAsUI As Boolean) As Boolean
            Dim cancel = False
            If EnableEvents Then RaiseEvent WorkbookBeforeSave(wb, saveAsUI, cancel)
            Return cancel
        End Function

        Public ReadOnly Property Application As Application Implements _Application.Application
            Get
                Return Me
            End Get
        End Property
        Public ReadOnly Property Parent As Object Implements _Application.Parent
            Get
                Return Me
            End Get
        End Property
        Public ReadOnly Property ActiveWorkbook As Workbook Implements _Application.ActiveWorkbook
            Get
                Return ActiveBook
            End Get
        End Property
        ''' <summary>
        ''' Always the active book here, where Excel gives the workbook whose code is running, which
        ''' for an add-in is the add-in's own workbook.
        ''' </summary>
        Public ReadOnly Property ThisWorkbook As Workbook Implements _Application.ThisWorkbook
            Get
                Return ActiveBook
            End Get
        End Property
        Public ReadOnly Property ActiveSheet As Object Implements _Application.ActiveSheet
            Get
                Return ActiveBook?.ActiveSheet
            End Get
        End Property
        Private ReadOnly Property ActiveWs As Impl.Worksheet
            Get
                If ActiveBook Is Nothing Then Throw New Global.System.Runtime.InteropServices.COMException("No workbook is open.")
                Return ActiveBook.ActiveWs
            End Get
        End Property
        Public ReadOnly Property ActiveCell As Range Implements _Application.ActiveCell
            Get
                Return ActiveBook?.ActiveWs.ActiveCellRange
            End Get
        End Property
        ''' <summary>
        ''' With shapes selected this gives a ShapeRange, where Excel gives the selected object
        ''' itself, such as a Rectangle, or DrawingObjects for several shapes.
        ''' </summary>
        Public ReadOnly Property Selection As Object Implements _Application.Selection
            Get
                If ActiveBook IsNot Nothing AndAlso ActiveBook.ActiveWs.SelectedShapes.Count > 0 Then Return New ShapeRange(ActiveBook.ActiveWs.SelectedShapes)
                Return ActiveBook?.ActiveWs.SelectionRange
            End Get
        End Property
        Public ReadOnly Property ActiveWindow As Window Implements _Application.ActiveWindow
            Get
                Return ActiveBook?.Window
            End Get
        End Property
        Public ReadOnly Property Workbooks As Workbooks Implements _Application.Workbooks
            Get
                Return _workbooks
            End Get
        End Property
        Public ReadOnly Property Worksheets As Sheets Implements _Application.Worksheets
            Get
                Return ActiveBook?.Worksheets
            End Get
        End Property
        Public ReadOnly Property Sheets As Sheets Implements _Application.Sheets
            Get
                Return ActiveBook?.Worksheets
            End Get
        End Property
        Public ReadOnly Property Windows As Windows Implements _Application.Windows
            Get
                Return New Windows(Books.Select(Function(b) b.Window))
            End Get
        End Property
        Public ReadOnly Property Cells As Range Implements _Application.Cells
            Get
                Return ActiveWs.Cells
            End Get
        End Property
        Public ReadOnly Property Rows As Range Implements _Application.Rows
            Get
                Return ActiveWs.Rows
            End Get
        End Property
        Public ReadOnly Property Columns As Range Implements _Application.Columns
            Get
                Return ActiveWs.Columns
            End Get
        End Property
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range Implements _Application.Range
            Get
                Return ActiveWs.Range(Cell1, Cell2)
            End Get
        End Property
        Public ReadOnly Property Names As Names Implements _Application.Names
            Get
                Return ActiveBook?.Names
            End Get
        End Property
        Public ReadOnly Property WorksheetFunction As WorksheetFunction Implements _Application.WorksheetFunction
            Get
                Return _wsf
            End Get
        End Property
        Public ReadOnly Property CommandBars As New Microsoft.Office.Core.CommandBars Implements _Application.CommandBars
        Public ReadOnly Property COMAddIns As New Microsoft.Office.Core.COMAddIns Implements _Application.COMAddIns
        Public ReadOnly Property AddIns As New AddIns Implements _Application.AddIns
        Public ReadOnly Property LanguageSettings As New Microsoft.Office.Core.LanguageSettings Implements _Application.LanguageSettings
        Public ReadOnly Property ErrorCheckingOptions As New ErrorCheckingOptions Implements _Application.ErrorCheckingOptions
        Public ReadOnly Property Dialogs As New Dialogs Implements _Application.Dialogs
        Public ReadOnly Property ActiveProtectedViewWindow As Object Implements _Application.ActiveProtectedViewWindow
        ''' <summary>
        ''' Gives Nothing for every Index in this stub, where Excel returns the regional setting
        ''' that Index names.
        ''' </summary>
        Public ReadOnly Property International(Optional Index As Object = Nothing) As Object Implements _Application.International
            Get
                Return Nothing
            End Get
        End Property
        Public Property ScreenUpdating As Boolean = True Implements _Application.ScreenUpdating
        Public Property DisplayAlerts As Boolean = True Implements _Application.DisplayAlerts
        Public Property EnableEvents As Boolean = True Implements _Application.EnableEvents
        Public Property DisplayStatusBar As Boolean = True Implements _Application.DisplayStatusBar
        Public Property StatusBar As Object = False Implements _Application.StatusBar
        Public Property Calculation As XlCalculation = XlCalculation.xlCalculationAutomatic Implements _Application.Calculation
        Public Property CutCopyMode As XlCutCopyMode Implements _Application.CutCopyMode
            Get
                Return _cutCopy
            End Get
            Set(value As XlCutCopyMode)
                ' Setting it to False (0) empties the clipboard, as in Excel.
                _cutCopy = value
                If value = 0 Then ClipRange = Nothing
            End Set
        End Property
        Public Property Visible As Boolean Implements _Application.Visible
        Public Property WindowState As XlWindowState = XlWindowState.xlNormal Implements _Application.WindowState
        Public Property Caption As String = "Excel" Implements _Application.Caption
        Public Property UserName As String = Environment.UserName Implements _Application.UserName
        Public Property Left As Double Implements _Application.Left
        Public Property Top As Double Implements _Application.Top
        Public Property Width As Double = 1024 Implements _Application.Width
        Public Property Height As Double = 768 Implements _Application.Height
        ''' <summary>The window handle of the host program's main window, when a host shows one.</summary>
        Public Property Hwnd As Integer Implements _Application.Hwnd
        ''' <summary>
        ''' Always 0 in this stub, where Excel gives its instance handle.
        ''' </summary>
        Public ReadOnly Property Hinstance As Integer Implements _Application.Hinstance
        Public ReadOnly Property Name As String = "Microsoft Excel" Implements _Application.Name
        ''' <summary>
        ''' The running program's own folder here, where Excel gives the folder Excel is installed
        ''' in.
        ''' </summary>
        Public ReadOnly Property Path As String = AppDomain.CurrentDomain.BaseDirectory Implements _Application.Path
        ''' <summary>
        ''' Version and Build are fixed values in this stub, whatever Office is installed, where
        ''' Excel reports its own.
        ''' </summary>
        Public ReadOnly Property Version As String = "16.0" Implements _Application.Version
        Public ReadOnly Property Build As Integer = 16827 Implements _Application.Build
        Public ReadOnly Property OperatingSystem As String = Environment.OSVersion.ToString() Implements _Application.OperatingSystem

        Public Sub Calculate() Implements _Application.Calculate
            For Each b In Books
                b.Recalculate()
            Next
        End Sub

        ''' <summary>
        ''' Each book is closed unsaved and without asking, whatever DisplayAlerts is, where Excel
        ''' prompts over unsaved changes; this object stays in use afterwards.
        ''' </summary>
        Public Sub Quit() Implements _Application.Quit
            For Each b In Books.ToArray()
                b.Close(False)
            Next
        End Sub

        ''' <summary>Evaluates a formula or a reference text on the active sheet: a reference gives a Range, else the value.</summary>
        Public Function Evaluate(Name As Object) As Object Implements _Application.Evaluate
            Return ActiveWs.Evaluate(Name)
        End Function

        ''' <summary>Called for Application.Run: a registered worksheet function by name, else a procedure the host registered.</summary>
        Public Shared Property RunHandler As Func(Of String, Object(), Object)

        Public Function Run(Macro As Object, ParamArray Args() As Object) As Object Implements _Application.Run
            Dim name = CStr(Macro)
            Dim fn As Func(Of Range, Object(), Object) = Nothing
            If UdfRegistry.TryGet(name, fn) Then Return fn(ActiveCell, Args)
            If RunHandler IsNot Nothing Then Return RunHandler(name, Args)
            Throw New Global.System.Runtime.InteropServices.COMException("Cannot run the macro '" & name & "'. The macro may not be available in this workbook.")
        End Function

        ''' <summary>Asks the user for a value; Type 8 returns the Range of the address typed. Returns False on cancel.</summary>
        Public Function InputBox(Prompt As String, Optional Title As Object = Nothing, Optional [Default] As Object = Nothing, Optional Left As Object = Nothing, Optional Top As Object = Nothing, Optional HelpFile As Object = Nothing, Optional HelpContextID As Object = Nothing, Optional Type As Object = Nothing) As Object Implements _Application.InputBox
            Dim def = If(IsNone([Default]), "", If(TypeOf [Default] Is Impl.Range, DirectCast([Default], Impl.Range).Address(False, False), CStr([Default])))
            If InputBoxHandler IsNot Nothing Then
                Dim answer = InputBoxHandler(Prompt, CStr(If(NoneToNull(Title), "")), def)
                If answer Is Nothing Then Return False
                def = answer
            Else
                ' Interaction.InputBox gives "" both on Cancel and on OK with an empty box, so
                ' both count as cancel here, where Excel returns False only for Cancel.
                Dim text = Microsoft.VisualBasic.Interaction.InputBox(Prompt, CStr(If(NoneToNull(Title), "Input")), def)
                If text = "" Then Return False
                def = text
            End If
            ' Only Types 1, 4 and 8 are converted and any other Type, sums such as 1 + 2 included,
            ' gives the text, with no second prompt on bad input, where Excel accepts sums of
            ' types and asks again when the answer does not fit.
            Select Case If(IsNone(Type), 2, CInt(Type))
                Case 8 : Return ActiveWs.Range(def)
                Case 1 : Return CDbl(def)
                Case 4 : Return CBool(def)
                Case Else : Return def
            End Select
        End Function
        ''' <summary>Answers InputBox in scripted runs (prompt, title, default) -> text, Nothing for cancel.</summary>
        Public Shared Property InputBoxHandler As Func(Of String, String, String, String)

        Public Function Intersect(Arg1 As Range, Arg2 As Range, ParamArray Args() As Object) As Range Implements _Application.Intersect
            Dim acc = DirectCast(Arg1, Impl.Range)
            For Each o In New Object() {Arg2}.Concat(Args)
                If IsNone(o) OrElse acc Is Nothing Then Continue For
                acc = acc.IntersectWith(DirectCast(o, Impl.Range))
            Next
            Return acc
        End Function

        Public Function Union(Arg1 As Range, Arg2 As Range, ParamArray Args() As Object) As Range Implements _Application.Union
            Dim first = DirectCast(Arg1, Impl.Range)
            Dim areas As New List(Of Area)(first.AreaList)
            For Each o In New Object() {Arg2}.Concat(Args)
                If IsNone(o) Then Continue For
                Dim r = DirectCast(o, Impl.Range)
                If r.Ws IsNot first.Ws Then Throw New Global.System.Runtime.InteropServices.COMException("Method 'Union' of object '_Application' failed")
                areas.AddRange(r.AreaList)
            Next
            ' Like Excel, blocks side by side over the same rows (or columns) become one block: A1:A4 and B1:B4 give A1:B4.
            For i = areas.Count - 1 To 1 Step -1
                For j = 0 To i - 1
                    Dim a = areas(j), b = areas(i)
                    If (a.R1 = b.R1 AndAlso a.R2 = b.R2 AndAlso (a.C2 + 1 = b.C1 OrElse b.C2 + 1 = a.C1)) OrElse (a.C1 = b.C1 AndAlso a.C2 = b.C2 AndAlso (a.R2 + 1 = b.R1 OrElse b.R2 + 1 = a.R1)) Then
                        areas(j) = New Area(Math.Min(a.R1, b.R1), Math.Min(a.C1, b.C1), Math.Max(a.R2, b.R2), Math.Max(a.C2, b.C2))
                        areas.RemoveAt(i)
                        Exit For
                    End If
                Next
            Next
            Return New Impl.Range(first.Ws, areas)
        End Function

        ''' <summary>Converts references in a formula between A1 and R1C1 and sets their absolute/relative kind.</summary>
        Public Function ConvertFormula(Formula As Object, FromReferenceStyle As XlReferenceStyle, Optional ToReferenceStyle As Object = Nothing, Optional ToAbsolute As Object = Nothing, Optional RelativeTo As Object = Nothing) As Object Implements _Application.ConvertFormula
            Dim toStyle = If(IsNone(ToReferenceStyle), FromReferenceStyle, CType(CInt(ToReferenceStyle), XlReferenceStyle))
            ' An omitted ToAbsolute makes every reference absolute here, where Excel leaves each
            ' reference's kind unchanged.
            Dim kind = If(IsNone(ToAbsolute), XlReferenceType.xlAbsolute, CType(CInt(ToAbsolute), XlReferenceType))
            Dim baseR = 1, baseC = 1
            If TypeOf RelativeTo Is Impl.Range Then baseR = DirectCast(RelativeTo, Impl.Range).Row : baseC = DirectCast(RelativeTo, Impl.Range).Column
            Dim rowAbs = kind = XlReferenceType.xlAbsolute OrElse kind = XlReferenceType.xlAbsRowRelColumn
            Dim colAbs = kind = XlReferenceType.xlAbsolute OrElse kind = XlReferenceType.xlRelRowAbsColumn
            Dim pattern = If(FromReferenceStyle = XlReferenceStyle.xlR1C1, "R(\[-?\d+\]|\d+)?C(\[-?\d+\]|\d+)?", "(?<![A-Za-z_\d])\$?([A-Za-z]{1,3})\$?(\d+)(?![\d(])")
            ' The pattern runs over the whole text, so references inside quoted strings are
            ' rewritten too, where Excel leaves string literals alone.
            Return Text.RegularExpressions.Regex.Replace(CStr(Formula), pattern,
                Function(m)
                    Dim r, c As Integer
                    If FromReferenceStyle = XlReferenceStyle.xlR1C1 Then
                        r = R1C1Part(m.Groups(1).Value, baseR) : c = R1C1Part(m.Groups(2).Value, baseC)
                    Else
                        r = CInt(m.Groups(2).Value) : c = XlAddr.ColIndex(m.Groups(1).Value)
                    End If
                    Return If(toStyle = XlReferenceStyle.xlR1C1, XlAddr.R1C1Text(r, c, rowAbs, colAbs, baseR, baseC), XlAddr.CellText(r, c, rowAbs, colAbs))
                End Function)
        End Function
        Private Shared Function R1C1Part(t As String, base As Integer) As Integer
            If t = "" Then Return base
            If t.StartsWith("[") Then Return base + CInt(t.Trim("["c, "]"c))
            Return CInt(t)
        End Function

        ' Worksheet functions answered by the Application itself (late-bound Application.Index(...) and the like): as
        ' WorksheetFunction, but a failing call returns an error value instead of raising.
        Private Function Wsf(f As Func(Of Object)) As Object
            Try
                Return f()
            Catch ex As Exception
                Return XlAddr.ErrorValue(42)
            End Try
        End Function
        Public Function Index(Arg1 As Object, Arg2 As Object, Optional Arg3 As Object = Nothing, Optional Arg4 As Object = Nothing) As Object
            Return Wsf(Function() _wsf.Index(Arg1, CDbl(Arg2), Arg3, Arg4))
        End Function
        Public Function RoundUp(Arg1 As Object, Arg2 As Object) As Object
            Return Wsf(Function() _wsf.RoundUp(CDbl(Arg1), CDbl(Arg2)))
        End Function
        Public Function Round(Arg1 As Object, Arg2 As Object) As Object
            Return Wsf(Function() _wsf.Round(CDbl(Arg1), CDbl(Arg2)))
        End Function
        Public Function Match(Arg1 As Object, Arg2 As Object, Optional Arg3 As Object = Nothing) As Object
            Return Wsf(Function() _wsf.Match(Arg1, Arg2, Arg3))
        End Function
        Public Function VLookup(Arg1 As Object, Arg2 As Object, Arg3 As Object, Optional Arg4 As Object = Nothing) As Object
            Return Wsf(Function() _wsf.VLookup(Arg1, Arg2, Arg3, Arg4))
        End Function
        Public Function Transpose(Arg1 As Object) As Object
            Return Wsf(Function() _wsf.Transpose(Arg1))
        End Function
        Public Function Sum(Arg1 As Object, ParamArray Args() As Object) As Object
            Return Wsf(Function() _wsf.Sum(Arg1, Args))
        End Function
        Public Function Max(Arg1 As Object, ParamArray Args() As Object) As Object
            Return Wsf(Function() _wsf.Max(Arg1, Args))
        End Function
        Public Function Min(Arg1 As Object, ParamArray Args() As Object) As Object
            Return Wsf(Function() _wsf.Min(Arg1, Args))
        End Function

        ''' <summary>
        ''' Empty here, where Excel sets the Undo command's text and the procedure that Undo runs.
        ''' </summary>
        Public Sub OnUndo(Text As String, Procedure As String) Implements _Application.OnUndo
        End Sub
    End Class
End Namespace
