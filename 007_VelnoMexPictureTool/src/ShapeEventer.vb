' Turns Excel's CommandBars.OnUpdate notifications into shape events by re-reading the selection
' and the active sheet's shapes on each update. A snapshot holds the selected shape's name,
' position and size plus a list of every shape name. Each update compares the new state with that
' snapshot to raise select, move, resize, add or delete, then refreshes the snapshot.
' StartExcelEvent must run first because it fills the snapshot before the handler is attached.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Utils
Imports VelnoMex.Constant

Public Class ShapeEventer

    ''' <summary>
    ''' 命令栏事件
    ''' </summary>
    Private commandBars As CommandBars

    ''' <summary>
    ''' 命令栏事件声明
    ''' </summary>
    Private cmdbarUpate As _CommandBarsEvents_OnUpdateEventHandler

#Region "公有事件"

    ''' <summary>
    ''' 形状选择
    ''' </summary>
    Public Event ShapeSelectChange(ByVal shp As Excel.Shape)
    ''' <summary>
    ''' 形状移动
    ''' </summary>
    Public Event ShapeMove(ByVal shp As Excel.Shape)

    ''' <summary>
    ''' 形状改变大小
    ''' </summary>
    Public Event ShapeResize(ByVal shp As Excel.Shape)

    ''' <summary>
    ''' 形状新建
    ''' </summary>
    Public Event ShapesAdd(ByVal shp As Excel.Shape)
    ''' <summary>
    ''' 形状删除
    ''' </summary>
    Public Event ShapesDelete(ByVal name As String)

#End Region

#Region "Excel事件"

    ''' <summary>
    ''' 激活命令栏事件
    ''' </summary>
    Public Sub StartExcelEvent()
        Init()
        '得到CommandBars
        commandBars = xlApp.CommandBars
        ' Kept in a field so StopExcelEvent removes the same delegate that was added.
        cmdbarUpate = AddressOf CMDBars_OnUpdate
        '若成功
        If commandBars IsNot Nothing Then
            '开始事件
            AddHandler commandBars.OnUpdate, cmdbarUpate
        End If
    End Sub

    ''' <summary>
    ''' 停止命令栏事件
    ''' </summary>
    Public Sub StopExcelEvent()
        If commandBars IsNot Nothing Then
            RemoveHandler commandBars.OnUpdate, cmdbarUpate
        End If
    End Sub

#End Region

    Dim NowShape As Excel.Shape
    Dim Top As Single
    Dim Left As Single
    Dim Width As Single
    Dim Height As Single
    Dim name As String '名字

    Dim Names As Collection

    Private Sub Init()
        NowShape = GetShape()
        GetShapes()
        If NowShape IsNot Nothing Then
            Top = NowShape.Top
            Left = NowShape.Left
            Width = NowShape.Width
            Height = NowShape.Height
            name = NowShape.name
        End If
    End Sub

    Private Sub CMDBars_OnUpdate()
        ' A failing COM call skips to the next statement instead of escaping from Excel's update
        ' callback.
        On Error Resume Next
        CommHelper.PR("CMDBars_OnUpdate")
        NowShape = GetShape()
        ' With nothing selected the name is cleared, so no move or resize is checked on the next
        ' update.
        If NowShape Is Nothing Then
            name = ""
            Width = 0
        Else
            ' Runs before the snapshot is refreshed because it compares against the previous
            ' values.
            ShapeEvent()

            Top = NowShape.Top
            Left = NowShape.Left
            Width = NowShape.Width
            Height = NowShape.Height
            name = NowShape.name
        End If

        ' Must precede GetShapes, which overwrites the name list this count check compares
        ' against.
        ShapesEvent()
        GetShapes()
    End Sub

    Private Function GetShape() As Excel.Shape
        GetShape = Nothing
        On Error Resume Next
        ' Selection.ShapeRange fails when a cell range is selected, leaving the result Nothing;
        ' only the first shape of a multi-selection is used.
        Dim xlShapes As Excel.ShapeRange = xlApp.Selection.ShapeRange '如果是图标或文本框
        If xlShapes Is Nothing = False Then
            GetShape = xlShapes.Item(1)
        End If
    End Function

    Private Sub ShapeEvent()
        If NowShape IsNot Nothing Then
            If NowShape.name <> name Then


                ' A selection change is raised only when the shape count is unchanged. For
                ' example, with 3 saved names and 4 shapes, no select event fires; ShapesEvent
                ' raises ShapesAdd instead.
                If xlApp.ActiveSheet.Shapes.Count = Names.Count Then
                    RaiseEvent ShapeSelectChange(NowShape)
                End If

            Else
                If name <> "" Then
                    ' Any difference from the snapshot counts; move and resize can both fire on
                    ' one update.
                    If NowShape.Top <> Top Or NowShape.Left <> Left Then
                        RaiseEvent ShapeMove(NowShape)
                    End If
                    If NowShape.Width <> Width Or NowShape.Height <> Height Then
                        RaiseEvent ShapeResize(NowShape)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' 获取Shape名字
    ''' </summary>
    Private Sub GetShapes()
        Dim shape As Excel.Shape = Nothing
        '获取名字
        Names = New Collection
        Dim Sheet = xlApp.ActiveSheet
        If Sheet.Shapes.Count > 0 Then
            For i = 1 To Sheet.Shapes.Count
                Names.Add(Sheet.Shapes(i).name)
            Next
        End If
        Sheet = Nothing
    End Sub

    Private Sub ShapesEvent()
        '增加或减少

        Dim Sheet = xlApp.ActiveSheet
        '增加
        If Sheet.Shapes.Count > Names.Count Then
            ' Passes the currently selected shape, which is Nothing if no shape is selected.
            RaiseEvent ShapesAdd(NowShape)
        ElseIf Sheet.Shapes.Count < Names.Count Then
            '减少
            For i = 1 To Names.Count
                Dim shape As Excel.Shape
                On Error Resume Next
                shape = Sheet.Shapes(Names.Item(i))
                ' Only the first saved name whose lookup fails with this code is reported, then
                ' the scan stops.
                If Err.Number = -2147024809 Then
                    RaiseEvent ShapesDelete(Names.Item(i))
                    Exit Sub
                End If
            Next
        End If
        Sheet = Nothing
    End Sub


End Class
