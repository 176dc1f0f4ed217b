' Draws two arrow lines that locate the active Excel cell: one runs across from the left edge of
' column 1, the other runs down from the top of row 1. The lines follow the selection.
' UpdateReference sets the shared toggle, loads line style and placement from the INI file into
' the public fields, draws, then calls AddExcelEvents. The selection, sheet-activate and
' workbook-activate handlers redraw by removing the old trace shapes and drawing new ones. Trace
' shapes are deleted before a workbook saves or closes. ClearReference clears the toggle, removes
' traces and calls RemoveExcelEvents.
Option Compare Text
Option Explicit On

Imports Microsoft.Office.Interop
Imports VelnoMex.Constant
Imports VelnoMex.Constant.GLB
Imports VelnoMex.FastINI

Namespace ReferenceControl
Module ReferenceControlModule

    Private gblBufferWbn   As String
    Private gblBufferWsn   As String
    ''' <summary>
    ''' Hold the most recently drawn down and left lines; each draw replaces the reference, and
    ''' removal finds shapes by name rather than through these fields.
    ''' </summary>
    Private EndLine_xl     As Excel.Shape
    Private LeftLine_xl    As Excel.Shape

    ''' <summary>
    ''' Shared on/off state. UpdateReference and ClearReference return early when it already holds
    ''' their target value, so repeated calls neither draw nor remove twice. RefreshDrawing draws
    ''' only while it is True.
    ''' </summary>
    Private gblReferenceToggle As Boolean = False

    ''' <summary>
    ''' Filled by FastINI_ReferenceControl_dd1open and applied unchanged to both lines' format
    ''' properties by DrawFrom2To.
    ''' </summary>
    Public EndArrowheadStyle As Long    ' 箭头样式
    Public EndArrowheadLength As Long    ' 箭头长度
    Public EndArrowheadWidth As Long   ' 箭头宽度
    Public LineWeight As Single      ' 线的厚度
    Public LineColor As Long      ' 线的颜色
    Public LineTransparency As Single           ' 线透明度

    ''' <summary>
    ''' 1 shows a line and any other value hides it. Alignments 1, 2 and 3 pick the top/left edge,
    ''' the middle or the bottom/right edge of the cell; any other value leaves the middle.
    ''' </summary>
    Public DownLineDisplay As Long       ' 底部箭头线
    Public LeftLineDisplay As Long       ' 左侧箭头线
    Public DownAlignment As Long         ' 底部箭头对齐
    Public Alignment As Long             ' 左侧箭头对齐

    Public Function SwReference() As String
        If gblReferenceToggle = True Then
            SwReference = MsgFromVBA_SwFixTrace
        Else
            SwReference = MsgFromVBA_SwReference
        End If
    End Function

    Public Function GetReferenceToggle() As String
        ' The Boolean is implicitly converted, so callers receive the text "True" or "False".
        GetReferenceToggle = gblReferenceToggle
    End Function

    ''' <summary>
    ''' Both branches can be called repeatedly, because each called method checks the toggle first.
    ''' </summary>
    Public Sub SetReferenceToggle(ByVal toggle As Boolean)
        If toggle = False Then
            ClearReference()
        Else
            UpdateReference()
        End If
    End Sub

    ''' <summary>
    ''' 显示单元格引用
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateReference()
        If gblReferenceToggle = True Then
            Exit Sub
        End If

        ' Set before drawing because RefreshDrawing draws only while the toggle is True; settings
        ' load first so the style fields hold INI values when the lines are drawn.
        gblReferenceToggle = True
        FastINI_ReferenceControl_dd1open()
        Call RefreshDrawing(xlApp.ActiveSheet, xlApp.ActiveCell)
        AddExcelEvents()
    End Sub

    ''' <summary>
    ''' 删除单元格引用
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearReference()
        If gblReferenceToggle = False Then
            Exit Sub
        End If
        ' Cleared first, so any RefreshDrawing that still arrives draws nothing.
        gblReferenceToggle = False
        ' Only the active workbook is swept here.
        AlltraceRemove(xlApp.ActiveWorkbook)
        RemoveExcelEvents()
    End Sub

    ''' <summary>
    ''' 仅处理当前工作表所有形状
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearAllTracesInSheet()
        ' Matching shapes are renamed rather than deleted.
        Call DellShapes(xlApp.ActiveSheet)
    End Sub

    ''' <summary>
    ''' 只处理当前工作簿所有形状
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearAllTracesInBook()
        ' Deletes shapes on every worksheet whose names match the MsgFromVBA_Trace prefix given to
        ' drawn lines. This pattern differs from the one AlltraceRemove uses.
        Call ClearAllShapes(xlApp.ActiveWorkbook)
    End Sub

    ''' <summary>
    ''' Sweeps the active workbook, not Sh's, then draws, so old lines don't pile up as the
    ''' selection moves.
    ''' </summary>
    Private Sub RefreshDrawing(ByVal Sh As Excel.Worksheet, ByVal Target As Excel.Range)
        If gblReferenceToggle = True Then
            Call AlltraceRemove(xlApp.ActiveWorkbook)
            Call DrawFrom2To(Sh, Target)
        End If
    End Sub

    Private Sub SheetSelectionChangeHandler(ByVal Sh As Object, ByVal Target As Excel.Range) ' 光标变化时
        ' A sheet that can't be passed as a Worksheet, or any drawing error, is skipped without
        ' interrupting Excel.
        On Error Resume Next
        Call RefreshDrawing(Sh, Target)
    End Sub
    Private Sub WorkbookSheetActivateHandler(ByVal Sh As Object) '窗口变化时
        On Error Resume Next
        ' Sheet activation brings no target range, so the active cell is passed.
        Call RefreshDrawing(Sh, xlApp.ActiveCell)
    End Sub
    Private Sub WorkbookNewSheetHandler(ByVal Wb As Excel.Workbook)
        '新建第一个工作表时销毁追踪痕迹
        '由于使用了 WorkbookSheetActivateHandler ，此处不再需要处理
    End Sub
    Private Sub WorkbookOpenHandler(ByVal Wb As Excel.Workbook)
    End Sub
    Private Sub WorkbookActivateHandler(ByVal Wb As Excel.Workbook)
        On Error Resume Next
        ' Redraws on the newly active workbook's active sheet, so switching workbooks moves the
        ' lines along.
        Call RefreshDrawing(Wb.ActiveSheet, xlApp.ActiveCell)
    End Sub
    Private Sub WorkbookDeactivateHandler(ByVal Wb As Excel.Workbook)
    End Sub
    Private Sub WorkbookBeforeCloseHandler(ByVal Wb As Excel.Workbook, ByVal SaveChanges As Boolean, ByRef Cancel As Boolean)
        ' Traces are removed from the closing or saved workbook before closing and saving, so they
        ' are not stored in the file.
        Call AlltraceRemove(Wb)
    End Sub
    Private Sub WorkbookBeforeSaveHandler(ByVal Wb As Excel.Workbook, ByRef Cancel As Boolean)
        ' Cancel is left untouched, so the save goes ahead after the traces are deleted.
        Call AlltraceRemove(Wb)
    End Sub

    Private Sub DrawFrom2To(ByVal Sh As Excel.Worksheet, ByVal Target As Excel.Range)
        ' A failing step is skipped and the rest of the drawing continues.
        On Error Resume Next
        '作单元格关系线，冻结所选单元格不保存
        If TypeName(Sh) <> MsgFromVBA_Worksheet Then
            Exit Sub
        End If

        '画线方案
        Dim name_xl As String = MsgFromVBA_Trace + Format(Now, MsgFromVBA_yyyyMMddHHmmss)

        ' Positions come from the active cell and the lines are added to the active sheet; Sh
        ' supplies the type check and the column 1 and row 1 ranges.
        Dim rng1 As Excel.Range = xlApp.ActiveCell
        ' Coordinates are Long, so each position is rounded when assigned: a cell with Top 15 and
        ' Height 15 has a middle of 22.5, stored as 22 by banker's rounding.
        Dim a1 As Long
        Dim b1 As Long
        Dim c1 As Long
        Dim d1 As Long


        '发出箭头线
        If LeftLineDisplay = 1 Then
            ' Starts at the left edge of column 1 in the cell's row and ends at the cell's left
            ' edge (c1), so the arrowhead points at the cell.
            a1 = xlApp.Intersect(Sh.Columns(1), rng1.EntireRow).Left
            b1 = rng1.Top + rng1.Height / 2

            ' Example: Alignment 3 with Top 30 and Height 15 puts the line at y 45, the cell's
            ' bottom border.
            Select Case Alignment
                Case 1
                    b1 = rng1.Top
                Case 2
                    b1 = rng1.Top + rng1.Height / 2
                Case 3
                    b1 = rng1.Top + rng1.Height
            End Select

            c1 = rng1.Left
            d1 = b1

            LeftLine_xl = xlApp.ActiveSheet.Shapes.AddLine(a1, b1, c1, d1)
            With LeftLine_xl
                .Line.EndArrowheadStyle = EndArrowheadStyle '选择线条样式
                .Line.EndArrowheadLength = EndArrowheadLength '选择箭头长度
                .Line.EndArrowheadWidth = EndArrowheadWidth '选择箭头宽度
                .Line.Weight = LineWeight '设置线的厚度
                .Line.ForeColor.RGB = LineColor '设置线的颜色
                .Line.Transparency = LineTransparency '透明度

                ' Both lines share name_xl, made of MsgFromVBA_Trace and a timestamp to the
                ' second, and differ only by suffix; the removal routines find them by these
                ' names.
                .Name = name_xl + MsgFromVBA_left
            End With

        End If

        '底部箭头线
        If DownLineDisplay = 1 Then
            ' Example: Left 48 and Width 64 give a centred x of 80; DownAlignment 1 or 3 moves it
            ' to 48 or 112.
            a1 = rng1.Left + rng1.Width / 2

            Select Case DownAlignment
                Case 1
                    a1 = rng1.Left
                Case 2
                    a1 = rng1.Left + rng1.Width / 2
                Case 3
                    a1 = rng1.Left + rng1.Width
            End Select

            ' Runs from the top of row 1 in the cell's column down to the cell's top edge, with
            ' the arrowhead at the cell.
            b1 = xlApp.Intersect(Sh.Rows(1), rng1.EntireColumn).Top
            c1 = a1
            d1 = rng1.Top

            EndLine_xl = xlApp.ActiveSheet.Shapes.AddLine(a1, b1, c1, d1)
            With EndLine_xl
                .Line.EndArrowheadStyle = EndArrowheadStyle '选择线条样式
                .Line.EndArrowheadLength = EndArrowheadLength '选择箭头长度
                .Line.EndArrowheadWidth = EndArrowheadWidth '选择箭头宽度
                .Line.Weight = LineWeight '设置线的厚度
                .Line.ForeColor.RGB = LineColor '设置线的颜色
                .Line.Transparency = LineTransparency '透明度

                .Name = name_xl + MsgFromVBA_right
            End With

        End If

    End Sub

    Private Sub ClearAllShapes(ByVal Wb As Excel.Workbook)
        On Error Resume Next
        If Wb Is Nothing Then
            Exit Sub
        End If

        Dim sht As Excel.Worksheet
        For Each sht In Wb.Worksheets
            If Not sht Is Nothing Then
                If sht.Shapes.Count > 0 Then
                    'shape添加倒序，考虑到执行的过程中会删除一部分形状，正向执行时，会无效
                    Dim ii As Long
                    ' Example: with three matching shapes, a forward loop that deletes shape 1
                    ' moves shape 2 into index 1, then tests index 2 and misses it.
                    For ii = sht.Shapes.Count To 1 Step -1
                        ' Option Compare Text makes this Like match case-insensitive.
                        If sht.Shapes(ii).Name Like MsgFromVBA_Trace + MsgFromVBA_Anything Then
                            sht.Shapes(ii).Delete()
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    Private Sub AlltraceRemove(ByVal Wb As Excel.Workbook)
        On Error Resume Next
        If Wb Is Nothing Then
            Exit Sub
        End If

        Dim sht As Excel.Worksheet
        For Each sht In Wb.Worksheets
            If Not sht Is Nothing Then
                If sht.Shapes.Count > 0 Then
                    'shape添加倒序，考虑到执行的过程中会删除一部分形状，正向执行时，会无效
                    Dim ii As Long
                    For ii = sht.Shapes.Count To 1 Step -1
                        ' The pattern starts with MsgFromVBA_Anything_xh, not MsgFromVBA_Trace.
                        ' This is the sweep used when toggling off, on each redraw, and before
                        ' save and close.
                        If sht.Shapes(ii).Name Like MsgFromVBA_Anything_xh + MsgFromVBA_Anything Then
                            sht.Shapes(ii).Delete()
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    Private Sub DellShapes(ByVal Sh As Excel.Worksheet) '重命名所有追踪图形
        On Error Resume Next
        If Sh Is Nothing Then
            Exit Sub
        End If

        If Sh.Shapes.Count > 0 Then
            'shape添加倒序，考虑到执行的过程中会删除一部分形状，正向执行时，会无效
            Dim ii As Long
            For ii = Sh.Shapes.Count To 1 Step -1
                If Sh.Shapes(ii).Name Like MsgFromVBA_Anything_xh + MsgFromVBA_Anything Then
                    ' The shapes stay on the sheet; only their names change, to MsgFromVBA_Deleted
                    ' plus the current time to the second.
                    Sh.Shapes(ii).Name = MsgFromVBA_Deleted + Format(Now, MsgFromVBA_yyyyMMddHHmmss)
                End If
            Next
        End If
    End Sub





    ''' <summary>
    ''' Each key written here must stay paired with its read in FastINI_ReferenceControl_dd1open;
    ''' for example, arrowLength goes under Left5ArrowType and returns as EndArrowheadLength. The
    ''' public fields are not touched here and change only when dd1open runs, as in UpdateReference.
    ''' </summary>
    Public Sub FastINI_ReferenceControl_dd1cfg(ByVal arrowLength As Long, _
                                       ByVal arrowStyle As Long, _
                                       ByVal weight As Single, _
                                       ByVal arrowWidth As Long, _
                                       ByVal transparency As Single, _
                                       ByVal color As Long, _
                                       ByVal downDisplay As Long, _
                                       ByVal leftDisplay As Long, _
                                       ByVal downAlign As Long, _
                                       ByVal leftAlign As Long)

        Dim INI_File_Path As String
        INI_File_Path = GLB.AppPath + PathCfgFile
        SetINI(INI_File_Path, SectionRrrorTagTools, Left5ArrowType, CStr(arrowLength)) '箭头长度
        SetINI(INI_File_Path, SectionRrrorTagTools, Left5ArrowLength, CStr(arrowStyle)) '箭头样式
        SetINI(INI_File_Path, SectionRrrorTagTools, Left5LineWidth, CStr(weight)) '线的厚度
        SetINI(INI_File_Path, SectionRrrorTagTools, Left5LineStyle, CStr(arrowWidth)) '箭头宽度
        SetINI(INI_File_Path, SectionRrrorTagTools, Left5ArrowWidth, CStr(transparency)) '线透明度
        SetINI(INI_File_Path, SectionRrrorTagTools, Left5LineColor, CStr(color)) '线的颜色
        SetINI(INI_File_Path, SectionRrrorTagTools, Left5LineTransparency, CStr(downDisplay)) '底部箭头线

        SetINI(INI_File_Path, SectionRrrorTagTools, Left5DisplayToggle, CStr(leftDisplay)) '左侧箭头线
        SetINI(INI_File_Path, SectionRrrorTagTools, Left5DisplayDown, CStr(downAlign)) '底部箭头对齐
        SetINI(INI_File_Path, SectionRrrorTagTools, Left5Alignment, CStr(leftAlign)) '左侧箭头对齐
    End Sub

    ''' <summary>
    ''' Reads the same ten keys into the public fields; the last GetINI argument is the default. The
    ''' defaults are arrow length 1, style 3, weight 2, width 1, transparency 0 and colour 255,
    ''' which is red in Excel's RGB Long. By default both lines are shown and centred.
    ''' </summary>
    Public Sub FastINI_ReferenceControl_dd1open()
        Dim INI_File_Path As String
        INI_File_Path = GLB.AppPath + PathCfgFile
        EndArrowheadLength = GetINI(INI_File_Path, SectionRrrorTagTools, Left5ArrowType, CStr(1))      ' 箭头长度
        EndArrowheadStyle = GetINI(INI_File_Path, SectionRrrorTagTools, Left5ArrowLength, CStr(3))        ' 箭头样式
        LineWeight = GetINI(INI_File_Path, SectionRrrorTagTools, Left5LineWidth, CStr(2))       ' 线的厚度
        EndArrowheadWidth = GetINI(INI_File_Path, SectionRrrorTagTools, Left5LineStyle, CStr(1))      ' 箭头宽度
        LineTransparency = GetINI(INI_File_Path, SectionRrrorTagTools, Left5ArrowWidth, CStr(0))      ' 线透明度
        LineColor = GetINI(INI_File_Path, SectionRrrorTagTools, Left5LineColor, CStr(255))           ' 线的颜色

        DownLineDisplay = GetINI(INI_File_Path, SectionRrrorTagTools, Left5LineTransparency, CStr(1)) ' 底部箭头线
        LeftLineDisplay = GetINI(INI_File_Path, SectionRrrorTagTools, Left5DisplayToggle, CStr(1)) ' 左侧箭头线
        DownAlignment = GetINI(INI_File_Path, SectionRrrorTagTools, Left5DisplayDown, CStr(2)) ' 底部箭头对齐
        Alignment = GetINI(INI_File_Path, SectionRrrorTagTools, Left5Alignment, CStr(2)) ' 左侧箭头对齐
    End Sub

End Module
End Namespace
