' Stand-in for the four central interfaces of Microsoft.Office.Interop.Excel (Application, Workbook, Worksheet, Range),
' declared as COM interfaces with parameterized properties so that Visual Basic and C# callers use them unchanged
' (C# indexed properties need ComImport). ApplicationClass, WorkbookClass, Impl.Worksheet and Impl.Range implement them.
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Excel
    Public Delegate Sub AppEvents_SheetSelectionChangeEventHandler(Sh As Object, Target As Range)
    Public Delegate Sub AppEvents_SheetActivateEventHandler(Sh As Object)
    Public Delegate Sub AppEvents_SheetDeactivateEventHandler(Sh As Object)
    Public Delegate Sub AppEvents_SheetChangeEventHandler(Sh As Object, Target As Range)
    Public Delegate Sub AppEvents_NewWorkbookEventHandler(Wb As Workbook)
    Public Delegate Sub AppEvents_WorkbookOpenEventHandler(Wb As Workbook)
    Public Delegate Sub AppEvents_WorkbookActivateEventHandler(Wb As Workbook)
    Public Delegate Sub AppEvents_WorkbookDeactivateEventHandler(Wb As Workbook)
    Public Delegate Sub AppEvents_WorkbookBeforeCloseEventHandler(Wb As Workbook, ByRef Cancel As Boolean)
    Public Delegate Sub AppEvents_WorkbookBeforeSaveEventHandler(Wb As Workbook, SaveAsUI As Boolean, ByRef Cancel As Boolean)
    Public Delegate Sub AppEvents_WindowActivateEventHandler(Wb As Workbook, Wn As Window)
    Public Delegate Sub AppEvents_SheetBeforeDoubleClickEventHandler(Sh As Object, Target As Range, ByRef Cancel As Boolean)
    Public Delegate Sub WorkbookEvents_SheetSelectionChangeEventHandler(Sh As Object, Target As Range)
    Public Delegate Sub WorkbookEvents_BeforeCloseEventHandler(ByRef Cancel As Boolean)
    Public Delegate Sub WorkbookEvents_BeforeSaveEventHandler(SaveAsUI As Boolean, ByRef Cancel As Boolean)
    Public Delegate Sub DocEvents_SelectionChangeEventHandler(Target As Range)
    Public Delegate Sub DocEvents_ChangeEventHandler(Target As Range)

    ''' <summary>
    ''' Declares only part of the members of Excel's _Application interface, so code that uses a
    ''' member not listed here compiles against the interop assembly but not against this stub.
    ''' </summary>
    <ComImport, Guid("000208D5-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
    Public Interface _Application
        ReadOnly Property Application As Application
        ReadOnly Property Parent As Object
        ReadOnly Property ActiveCell As Range
        ReadOnly Property ActiveSheet As Object
        ReadOnly Property ActiveWorkbook As Workbook
        ReadOnly Property ActiveWindow As Window
        ReadOnly Property ThisWorkbook As Workbook
        ReadOnly Property Selection As Object
        ReadOnly Property Workbooks As Workbooks
        ReadOnly Property Worksheets As Sheets
        ReadOnly Property Sheets As Sheets
        ReadOnly Property Windows As Windows
        ReadOnly Property Cells As Range
        ReadOnly Property Rows As Range
        ReadOnly Property Columns As Range
        ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
        ReadOnly Property Names As Names
        ReadOnly Property WorksheetFunction As WorksheetFunction
        ReadOnly Property CommandBars As Microsoft.Office.Core.CommandBars
        ReadOnly Property COMAddIns As Microsoft.Office.Core.COMAddIns
        ReadOnly Property AddIns As AddIns
        ReadOnly Property LanguageSettings As Microsoft.Office.Core.LanguageSettings
        ReadOnly Property ErrorCheckingOptions As ErrorCheckingOptions
        ReadOnly Property Dialogs As Dialogs
        ReadOnly Property ActiveProtectedViewWindow As Object
        ReadOnly Property International(Optional Index As Object = Nothing) As Object
        Property ScreenUpdating As Boolean
        Property DisplayAlerts As Boolean
        Property EnableEvents As Boolean
        Property DisplayStatusBar As Boolean
        Property StatusBar As Object
        Property Calculation As XlCalculation
        Property CutCopyMode As XlCutCopyMode
        Property Visible As Boolean
        Property WindowState As XlWindowState
        Property Caption As String
        Property UserName As String
        Property Left As Double
        Property Top As Double
        Property Width As Double
        Property Height As Double
        ReadOnly Property Hwnd As Integer
        ReadOnly Property Hinstance As Integer
        ReadOnly Property Name As String
        ReadOnly Property Path As String
        ReadOnly Property Version As String
        ReadOnly Property Build As Integer
        ReadOnly Property OperatingSystem As String
        Sub Calculate()
        Sub Quit()
        Function Evaluate(Name As Object) As Object
        Function Run(Macro As Object, ParamArray Args() As Object) As Object
        Function InputBox(Prompt As String, Optional Title As Object = Nothing, Optional [Default] As Object = Nothing, Optional Left As Object = Nothing, Optional Top As Object = Nothing, Optional HelpFile As Object = Nothing, Optional HelpContextID As Object = Nothing, Optional Type As Object = Nothing) As Object
        Function Intersect(Arg1 As Range, Arg2 As Range, ParamArray Args() As Object) As Range
        Function Union(Arg1 As Range, Arg2 As Range, ParamArray Args() As Object) As Range
        Function ConvertFormula(Formula As Object, FromReferenceStyle As XlReferenceStyle, Optional ToReferenceStyle As Object = Nothing, Optional ToAbsolute As Object = Nothing, Optional RelativeTo As Object = Nothing) As Object
        Sub OnUndo(Text As String, Procedure As String)
    End Interface

    <ComImport, Guid("000208D5-0000-0000-C000-000000000047"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), CoClass(GetType(ApplicationClass))>
    Public Interface Application
        Inherits _Application
        ''' <summary>
        ''' Only these twelve application events can be handled here. Excel's Application also
        ''' raises others, such as SheetCalculate and WorkbookNewSheet, and this stub has no
        ''' declaration for them.
        ''' </summary>
        Event SheetSelectionChange As AppEvents_SheetSelectionChangeEventHandler
        Event SheetActivate As AppEvents_SheetActivateEventHandler
        Event SheetDeactivate As AppEvents_SheetDeactivateEventHandler
        Event SheetChange As AppEvents_SheetChangeEventHandler
        Event NewWorkbook As AppEvents_NewWorkbookEventHandler
        Event WorkbookOpen As AppEvents_WorkbookOpenEventHandler
        Event WorkbookActivate As AppEvents_WorkbookActivateEventHandler
        Event WorkbookDeactivate As AppEvents_WorkbookDeactivateEventHandler
        Event WorkbookBeforeClose As AppEvents_WorkbookBeforeCloseEventHandler
        Event WorkbookBeforeSave As AppEvents_WorkbookBeforeSaveEventHandler
        Event WindowActivate As AppEvents_WindowActivateEventHandler
        Event SheetBeforeDoubleClick As AppEvents_SheetBeforeDoubleClickEventHandler
    End Interface

    <ComImport, Guid("000208DA-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
    Public Interface _Workbook
        ReadOnly Property Application As Application
        ReadOnly Property Parent As Object
        ReadOnly Property Name As String
        ReadOnly Property FullName As String
        ReadOnly Property Path As String
        ReadOnly Property ActiveSheet As Object
        ReadOnly Property Worksheets As Sheets
        ReadOnly Property Sheets As Sheets
        ReadOnly Property Names As Names
        ReadOnly Property Windows As Windows
        ReadOnly Property Styles As Styles
        ReadOnly Property VBProject As Microsoft.Vbe.Interop.VBProject
        ReadOnly Property [ReadOnly] As Boolean
        ReadOnly Property FileFormat As XlFileFormat
        ReadOnly Property ProtectStructure As Boolean
        ReadOnly Property ProtectWindows As Boolean
        Property Saved As Boolean
        Property Password As String
        Property RemovePersonalInformation As Boolean
        Property CheckCompatibility As Boolean
        Sub Activate()
        Sub Save()
        Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing, Optional WriteResPassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing, Optional CreateBackup As Object = Nothing, Optional AccessMode As XlSaveAsAccessMode = XlSaveAsAccessMode.xlNoChange, Optional ConflictResolution As Object = Nothing, Optional AddToMru As Object = Nothing, Optional TextCodepage As Object = Nothing, Optional TextVisualLayout As Object = Nothing, Optional Local As Object = Nothing)
        Sub SaveCopyAs(Optional Filename As Object = Nothing)
        Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing)
        Sub Protect(Optional Password As Object = Nothing, Optional [Structure] As Object = Nothing, Optional Windows As Object = Nothing)
        Sub Unprotect(Optional Password As Object = Nothing)
    End Interface

    <ComImport, Guid("000208DA-0000-0000-C000-000000000047"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), CoClass(GetType(WorkbookClass))>
    Public Interface Workbook
        Inherits _Workbook
        ''' <summary>
        ''' Only three workbook events exist here, while Excel's Workbook also raises Open, Activate
        ''' and SheetChange, among others.
        ''' </summary>
        Event SheetSelectionChange As WorkbookEvents_SheetSelectionChangeEventHandler
        Event BeforeClose As WorkbookEvents_BeforeCloseEventHandler
        Event BeforeSave As WorkbookEvents_BeforeSaveEventHandler
    End Interface

    ''' <summary>
    ''' As with _Application, only part of Excel's _Worksheet members are declared. Members such as
    ''' OLEObjects or QueryTables compile against the interop assembly but not against this stub.
    ''' </summary>
    <ComImport, Guid("000208D8-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
    Public Interface _Worksheet
        ReadOnly Property Application As Application
        ReadOnly Property Parent As Object
        Property Name As String
        ReadOnly Property Index As Integer
        ReadOnly Property Type As XlSheetType
        Property Visible As XlSheetVisibility
        ReadOnly Property Cells As Range
        ReadOnly Property Rows As Range
        ReadOnly Property Columns As Range
        ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
        ReadOnly Property UsedRange As Range
        ReadOnly Property Names As Names
        ReadOnly Property Shapes As Shapes
        ReadOnly Property Comments As Comments
        ReadOnly Property Hyperlinks As Hyperlinks
        ReadOnly Property ListObjects As ListObjects
        ReadOnly Property AutoFilter As AutoFilter
        ReadOnly Property Sort As Sort
        ReadOnly Property PageSetup As PageSetup
        ReadOnly Property HPageBreaks As HPageBreaks
        ReadOnly Property VPageBreaks As VPageBreaks
        ReadOnly Property [Next] As Object
        ReadOnly Property ProtectContents As Boolean
        ReadOnly Property ProtectDrawingObjects As Boolean
        Property AutoFilterMode As Boolean
        ReadOnly Property FilterMode As Boolean
        ReadOnly Property Tab As Tab
        Sub Activate()
        Sub [Select](Optional Replace As Object = Nothing)
        Sub Delete()
        Sub Calculate()
        Sub Copy(Optional Before As Object = Nothing, Optional After As Object = Nothing)
        Sub Move(Optional Before As Object = Nothing, Optional After As Object = Nothing)
        Sub Paste(Optional Destination As Object = Nothing, Optional Link As Object = Nothing)
        Sub PasteSpecial(Optional Format As Object = Nothing, Optional Link As Object = Nothing, Optional DisplayAsIcon As Object = Nothing, Optional IconFileName As Object = Nothing, Optional IconIndex As Object = Nothing, Optional IconLabel As Object = Nothing, Optional NoHTMLFormatting As Object = Nothing)
        Sub Protect(Optional Password As Object = Nothing, Optional DrawingObjects As Object = Nothing, Optional Contents As Object = Nothing, Optional Scenarios As Object = Nothing, Optional UserInterfaceOnly As Object = Nothing, Optional AllowFormattingCells As Object = Nothing, Optional AllowFormattingColumns As Object = Nothing, Optional AllowFormattingRows As Object = Nothing, Optional AllowInsertingColumns As Object = Nothing, Optional AllowInsertingRows As Object = Nothing, Optional AllowInsertingHyperlinks As Object = Nothing, Optional AllowDeletingColumns As Object = Nothing, Optional AllowDeletingRows As Object = Nothing, Optional AllowSorting As Object = Nothing, Optional AllowFiltering As Object = Nothing, Optional AllowUsingPivotTables As Object = Nothing)
        Sub Unprotect(Optional Password As Object = Nothing)
        Sub ShowAllData()
        Sub ResetAllPageBreaks()
        Function Evaluate(Name As Object) As Object
        Function PivotTables(Optional Index As Object = Nothing) As Object
        Function Pictures(Optional Index As Object = Nothing) As Object
        Function ChartObjects(Optional Index As Object = Nothing) As Object
    End Interface

    <ComImport, Guid("000208D8-0000-0000-C000-000000000047"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), CoClass(GetType(Impl.Worksheet))>
    Public Interface Worksheet
        Inherits _Worksheet
        ''' <summary>
        ''' Only SelectionChange and Change exist here, while Excel's Worksheet also raises
        ''' Activate, Deactivate, Calculate and BeforeDoubleClick.
        ''' </summary>
        Event SelectionChange As DocEvents_SelectionChangeEventHandler
        Event Change As DocEvents_ChangeEventHandler
    End Interface

    ''' <summary>
    ''' Only part of Excel's Range members are declared. For example, Excel's AdvancedFilter,
    ''' TextToColumns and RemoveDuplicates are absent here.
    ''' </summary>
    <ComImport, Guid("00020846-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
    Public Interface Range
        Inherits IEnumerable
        ReadOnly Property Application As Application
        ReadOnly Property Parent As Object
        ReadOnly Property Worksheet As Worksheet
        Default Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
        ReadOnly Property Address(Optional RowAbsolute As Object = Nothing, Optional ColumnAbsolute As Object = Nothing, Optional ReferenceStyle As XlReferenceStyle = XlReferenceStyle.xlA1, Optional External As Object = Nothing, Optional RelativeTo As Object = Nothing) As String
        ReadOnly Property AddressLocal(Optional RowAbsolute As Object = Nothing, Optional ColumnAbsolute As Object = Nothing, Optional ReferenceStyle As XlReferenceStyle = XlReferenceStyle.xlA1, Optional External As Object = Nothing, Optional RelativeTo As Object = Nothing) As String
        ReadOnly Property Cells As Range
        ReadOnly Property Rows As Range
        ReadOnly Property Columns As Range
        ReadOnly Property EntireRow As Range
        ReadOnly Property EntireColumn As Range
        ReadOnly Property Areas As Areas
        ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
        ReadOnly Property Resize(Optional RowSize As Object = Nothing, Optional ColumnSize As Object = Nothing) As Range
        ReadOnly Property Offset(Optional RowOffset As Object = Nothing, Optional ColumnOffset As Object = Nothing) As Range
        ReadOnly Property [End](Direction As XlDirection) As Range
        ReadOnly Property CurrentRegion As Range
        ReadOnly Property CurrentArray As Range
        ReadOnly Property MergeArea As Range
        ReadOnly Property [Next] As Range
        ReadOnly Property SpillingToRange As Range
        ReadOnly Property SpillParent As Range
        ReadOnly Property Count As Integer
        ReadOnly Property CountLarge As Object
        ReadOnly Property Row As Integer
        ReadOnly Property Column As Integer
        Property Value(Optional RangeValueDataType As Object = Nothing) As Object
        Property Value2 As Object
        Property Formula As Object
        Property FormulaR1C1 As Object
        Property FormulaArray As Object
        ReadOnly Property Text As Object
        ReadOnly Property HasFormula As Object
        ReadOnly Property HasArray As Object
        ReadOnly Property HasSpill As Object
        Property NumberFormat As Object
        Property NumberFormatLocal As Object
        ReadOnly Property Interior As Interior
        ReadOnly Property Font As Font
        ReadOnly Property Borders As Borders
        ReadOnly Property Characters(Optional Start As Object = Nothing, Optional Length As Object = Nothing) As Characters
        Property HorizontalAlignment As Object
        Property VerticalAlignment As Object
        Property WrapText As Object
        Property ShrinkToFit As Object
        Property Orientation As Object
        Property Locked As Object
        Property FormulaHidden As Object
        Property Hidden As Object
        Property MergeCells As Object
        Property RowHeight As Object
        Property ColumnWidth As Object
        ReadOnly Property Height As Object
        ReadOnly Property Width As Object
        ReadOnly Property Left As Object
        ReadOnly Property Top As Object
        Property Style As Object
        Property Name As Object
        Property ID As String
        ReadOnly Property Comment As Comment
        ReadOnly Property Hyperlinks As Hyperlinks
        ReadOnly Property ListObject As ListObject
        ReadOnly Property PivotTable As PivotTable
        ReadOnly Property Validation As Validation
        Function Activate() As Object
        Function [Select]() As Object
        Function Clear() As Object
        Function ClearContents() As Object
        Function ClearFormats() As Object
        Function ClearComments() As Object
        Function ClearNotes() As Object
        Function Delete(Optional Shift As Object = Nothing) As Object
        Function Insert(Optional Shift As Object = Nothing, Optional CopyOrigin As Object = Nothing) As Object
        Function Copy(Optional Destination As Object = Nothing) As Object
        Function CopyPicture(Optional Appearance As XlPictureAppearance = XlPictureAppearance.xlScreen, Optional Format As XlCopyPictureFormat = XlCopyPictureFormat.xlPicture) As Object
        Function PasteSpecial(Optional Paste As XlPasteType = XlPasteType.xlPasteAll, Optional Operation As XlPasteSpecialOperation = XlPasteSpecialOperation.xlPasteSpecialOperationNone, Optional SkipBlanks As Object = Nothing, Optional Transpose As Object = Nothing) As Object
        Function Merge(Optional Across As Object = Nothing) As Object
        Function UnMerge() As Object
        Function AutoFit() As Object
        Function Calculate() As Object
        Function Group(Optional Start As Object = Nothing, Optional [End] As Object = Nothing, Optional By As Object = Nothing, Optional Periods As Object = Nothing) As Object
        Function Show() As Object
        Function AddComment(Optional Text As Object = Nothing) As Comment
        Function SpecialCells(Type As XlCellType, Optional Value As Object = Nothing) As Range
        Function Find(What As Object, Optional After As Object = Nothing, Optional LookIn As Object = Nothing, Optional LookAt As Object = Nothing, Optional SearchOrder As Object = Nothing, Optional SearchDirection As XlSearchDirection = XlSearchDirection.xlNext, Optional MatchCase As Object = Nothing, Optional MatchByte As Object = Nothing, Optional SearchFormat As Object = Nothing) As Range
        Function FindNext(Optional After As Object = Nothing) As Range
        Function Replace(What As Object, Replacement As Object, Optional LookAt As Object = Nothing, Optional SearchOrder As Object = Nothing, Optional MatchCase As Object = Nothing, Optional MatchByte As Object = Nothing, Optional SearchFormat As Object = Nothing, Optional ReplaceFormat As Object = Nothing) As Boolean
        Function AutoFilter(Optional Field As Object = Nothing, Optional Criteria1 As Object = Nothing, Optional [Operator] As XlAutoFilterOperator = XlAutoFilterOperator.xlAnd, Optional Criteria2 As Object = Nothing, Optional VisibleDropDown As Object = Nothing) As Object
        Function Sort(Optional Key1 As Object = Nothing, Optional Order1 As XlSortOrder = XlSortOrder.xlAscending, Optional Key2 As Object = Nothing, Optional Type As Object = Nothing, Optional Order2 As XlSortOrder = XlSortOrder.xlAscending, Optional Key3 As Object = Nothing, Optional Order3 As XlSortOrder = XlSortOrder.xlAscending, Optional Header As XlYesNoGuess = XlYesNoGuess.xlNo) As Object
    End Interface
End Namespace
