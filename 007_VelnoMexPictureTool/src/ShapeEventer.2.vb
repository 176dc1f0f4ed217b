' Tracks the selected shape on Excel's active sheet through command-bar updates: Init snapshots
' its name, position, size and the sheet's shape names, and ShapeEvent compares the shape against
' that snapshot to raise selection, move or resize events.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports VelnoMex.Constant

''' <summary>
''' 图片事件
''' </summary>
Partial Public Class ShapeEventer

    Public Sub StartExcelEvent()
        ' The snapshot is filled before subscribing, so the first update has values to compare
        ' against.
        Init()
        commandBars = GLB.xlApp.CommandBars
        If commandBars IsNot Nothing Then
            AddHandler commandBars.OnUpdate, cmdbarUpate
        End If
    End Sub

    Public Sub StopExcelEvent()
        If commandBars IsNot Nothing Then

            RemoveHandler commandBars.OnUpdate, cmdbarUpate
        End If
    End Sub


    Private Sub Init()
        NowShape = GetShape()
        GetShapes()
        If NowShape IsNot Nothing Then
            Top = NowShape.Top
            Left = NowShape.Left
            Width = NowShape.Width
            Height = NowShape.Height
            name = NowShape.Name
        End If
    End Sub

    Private Sub ShapeEvent()
        If NowShape IsNot Nothing Then
            If NowShape.Name <> name Then
                ' The shape count must equal the recorded name count, so a name change that comes
                ' from adding or deleting shapes is not reported as a selection change.
                If GLB.xlApp.ActiveSheet.Shapes.Count = Names.Count Then
                    RaiseEvent ShapeSelectChange(NowShape)
                End If
            Else
                If name <> "" Then
                    ' Move and resize are checked independently, so one update can raise both.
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



    Private Sub GetShapes()
        ' Rebuilt on every call; Shapes is 1-based, hence the loop from 1.
        Names = New Collection
        With GLB.xlApp.ActiveSheet
            If .Shapes.Count > 0 Then
                For i As Object = 1 To .Shapes.Count
                    Names.Add(.Shapes(i).name)
                Next
            End If
        End With
    End Sub

End Class
