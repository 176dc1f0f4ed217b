Imports Microsoft.Office.Interop
Imports VelnoMex.Constant

Namespace ReferenceControl
Partial Module ReferenceControlModule
    ' Names and formats of the trace arrows: every arrow is named xhTrace<time>left/right, so
    ' "xh*" finds the current pair and "Deleted<time>" keeps a frozen one.
    Private Const MsgFromVBA_Worksheet As String = "Worksheet"
    Private Const MsgFromVBA_Trace As String = "xhTrace"
    ''' <summary>
    ''' Read as a .NET custom date format, this gives a four-digit year, then month, day, 24-hour
    ''' hour, minute and second. Each part is zero-padded with no separators, so the time part of an
    ''' arrow name is 14 digits long.
    ''' </summary>
    Private Const MsgFromVBA_yyyyMMddHHmmss As String = "yyyyMMddHHmmss"
    Private Const MsgFromVBA_left As String = "left"
    Private Const MsgFromVBA_right As String = "right"
    Private Const MsgFromVBA_Anything As String = "*"
    Private Const MsgFromVBA_Anything_xh As String = "xh"
    Private Const MsgFromVBA_Deleted As String = "Deleted"
    Private Const MsgFromVBA_SwFixTrace As String = "SwFixTrace"
    Private Const MsgFromVBA_SwReference As String = "SwReference"

    ' The arrow style settings: Config/ReferenceControl.ini, section RrrorTagTools.
    Private ReadOnly PathCfgFile As String = IO.Path.DirectorySeparatorChar & IO.Path.Combine("Config", "ReferenceControl.ini")
    ''' <summary>
    ''' The section name is matched as spelled here, and the ten Left5 key names below are looked up
    ''' inside it.
    ''' </summary>
    Private Const SectionRrrorTagTools As String = "RrrorTagTools"
    Private Const Left5ArrowType As String = "Left5ArrowType"
    Private Const Left5ArrowLength As String = "Left5ArrowLength"
    Private Const Left5LineWidth As String = "Left5LineWidth"
    Private Const Left5LineStyle As String = "Left5LineStyle"
    Private Const Left5ArrowWidth As String = "Left5ArrowWidth"
    Private Const Left5LineColor As String = "Left5LineColor"
    Private Const Left5LineTransparency As String = "Left5LineTransparency"
    Private Const Left5DisplayToggle As String = "Left5DisplayToggle"
    Private Const Left5DisplayDown As String = "Left5DisplayDown"
    Private Const Left5Alignment As String = "Left5Alignment"

    ''' <summary>
    ''' Holds the Application that the handlers went onto. RemoveExcelEvents detaches from this
    ''' object, not from GLB.xlApp. Nothing means no handlers are attached.
    ''' </summary>
    Private eventsApp As Excel.Application
    ''' <summary>
    ''' Kept as a ReadOnly delegate so that RemoveHandler gets the same instance AddHandler
    ''' attached. A new lambda at removal would be a different delegate and would leave the handler
    ''' attached. It adapts the event's two parameters by passing False as the second argument and
    ''' handing the ByRef Cancel on.
    ''' </summary>
    Private ReadOnly beforeClose As Excel.AppEvents_WorkbookBeforeCloseEventHandler = Sub(Wb As Excel.Workbook, ByRef Cancel As Boolean) WorkbookBeforeCloseHandler(Wb, False, Cancel)
    ''' <summary>
    ''' Uses the same pattern for the save event. SaveAsUI is dropped, so WorkbookBeforeSaveHandler
    ''' receives only the workbook and Cancel.
    ''' </summary>
    Private ReadOnly beforeSave As Excel.AppEvents_WorkbookBeforeSaveEventHandler = Sub(Wb As Excel.Workbook, SaveAsUI As Boolean, ByRef Cancel As Boolean) WorkbookBeforeSaveHandler(Wb, Cancel)

    ''' <summary>Attaches the *Handler subs while the reference arrows are on.</summary>
    Private Sub AddExcelEvents()
        ' A second call while attached does nothing, so no event runs its handler twice. Nothing
        ' happens either while GLB.xlApp is Nothing.
        If eventsApp IsNot Nothing OrElse GLB.xlApp Is Nothing Then Exit Sub
        eventsApp = GLB.xlApp
        AddHandler eventsApp.SheetSelectionChange, AddressOf SheetSelectionChangeHandler
        AddHandler eventsApp.SheetActivate, AddressOf WorkbookSheetActivateHandler
        AddHandler eventsApp.WorkbookOpen, AddressOf WorkbookOpenHandler
        AddHandler eventsApp.WorkbookActivate, AddressOf WorkbookActivateHandler
        AddHandler eventsApp.WorkbookDeactivate, AddressOf WorkbookDeactivateHandler
        AddHandler eventsApp.WorkbookBeforeClose, beforeClose
        AddHandler eventsApp.WorkbookBeforeSave, beforeSave
    End Sub

    Private Sub RemoveExcelEvents()
        If eventsApp Is Nothing Then Exit Sub
        RemoveHandler eventsApp.SheetSelectionChange, AddressOf SheetSelectionChangeHandler
        RemoveHandler eventsApp.SheetActivate, AddressOf WorkbookSheetActivateHandler
        RemoveHandler eventsApp.WorkbookOpen, AddressOf WorkbookOpenHandler
        RemoveHandler eventsApp.WorkbookActivate, AddressOf WorkbookActivateHandler
        RemoveHandler eventsApp.WorkbookDeactivate, AddressOf WorkbookDeactivateHandler
        RemoveHandler eventsApp.WorkbookBeforeClose, beforeClose
        RemoveHandler eventsApp.WorkbookBeforeSave, beforeSave
        ' Clearing eventsApp lets a later AddExcelEvents attach again. Only these seven handlers
        ' are removed. NavPaneManager keeps its own field and handlers, and those are left as they
        ' are.
        eventsApp = Nothing
    End Sub
End Module
End Namespace
