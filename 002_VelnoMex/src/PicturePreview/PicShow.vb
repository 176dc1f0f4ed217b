' Tracks a picture-preview form and finds what lies under the mouse pointer in the active Excel
' window. SetPreviewVisible and ClosePreview create, show or close the one shared form instance.
' GetShapeNameAtCursor first has CollectVisibleShapes rebuild two index-aligned lists: the picture
' shapes overlapping the active pane's visible range, and their screen-pixel bounds. It then
' hit-tests the cursor position against those bounds. GetCellTextAtCursor instead asks the window
' which object sits under the cursor and reads a property from it by name.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Excel

Namespace PicturePreview
Module PicShow
    Private PicShowForm As VelnoMex.PicShow_Form = Nothing
    ''' <summary>
    ''' Holds the last value passed to SetPreviewVisible; ClosePreview leaves it unchanged.
    ''' </summary>
    Public PreviewVisible As Boolean = False
    Private ZPShowRange As Excel.Range = Nothing

    ''' <summary>
    ''' Screen-pixel bounds, one for each entry of VisiblePictures at the same index;
    ''' CollectVisibleShapes rebuilds both lists together.
    ''' </summary>
    Private PicShapes As New List(Of ShapeBounds)
    Private VisiblePictures As New List(Of Microsoft.Office.Interop.Excel.Shape)

    Public Function IsPreviewVisible() As Boolean
        Return PreviewVisible
    End Function
    Public Sub SetPreviewVisible(ByVal visible As Boolean)
        ' Any failure skips to the next statement, so the flag is stored even if showing or
        ' closing the form fails.
        On Error Resume Next
        PreviewVisible = visible
        If Not PreviewVisible Then
            If PicShowForm IsNot Nothing Then
                PicShowForm.Close()
            End If
        Else
            If PicShowForm Is Nothing Then
                PicShowForm = New VelnoMex.PicShow_Form
            ElseIf PicShowForm.IsDisposed Then
                PicShowForm = New VelnoMex.PicShow_Form
            End If
            PicShowForm.FirstShow()

        End If
    End Sub
    Public Function ClosePreview()
        On Error Resume Next
        If PicShowForm IsNot Nothing Then
            PicShowForm.Close()
            ' Clearing the field makes the next SetPreviewVisible(True) build a fresh form.
            PicShowForm = Nothing
        End If
    End Function

    Public Function GetCellTextAtCursor() As String
        On Error Resume Next
        Dim p As PointPosition
        Dim sheet As Microsoft.Office.Interop.Excel.Worksheet = ExcelHost.Application.ActiveSheet
        ' GetCursorPos gives screen coordinates, which RangeFromPoint takes; RangeFromPoint
        ' returns Nothing when no object lies under the point.
        NativeMethods.GetCursorPos(p)
        Dim obj As Object = ExcelHost.Application.ActiveWindow.RangeFromPoint(p.X, p.Y)
        If obj Is Nothing Then
            Return ""
        End If
        ' A property, named by another table entry, is read late-bound through CallByName only
        ' when the object's type name matches this entry; any other object yields an empty string.
        If TypeName(obj) = LocalizedText.StringTable.GetString(78314) Then
            Dim dd As String = CStr(CallByName(ExcelHost.Application.ActiveWindow.RangeFromPoint(p.X, p.Y), LocalizedText.StringTable.GetString(18708), CallType.Get))
            Return dd
        End If
        Return ""
    End Function
    Public Function GetShapeNameAtCursor() As String
        On Error Resume Next
        MessageBoxService.DebugLog.Write(LocalizedText.StringTable.GetString(78332))
        ' The lists are rebuilt on every call, so the hit-test reflects the current scroll
        ' position and zoom.
        CollectVisibleShapes()

        Dim p As PointPosition
        NativeMethods.GetCursorPos(p)

        MessageBoxService.DebugLog.Write( _
 "" & _
p.X & LocalizedText.StringTable.GetString(76712) & p.Y _
 )
        ' PicShapes and VisiblePictures are filled in the same order, so index i names the same picture in
        ' both. Bounds are inclusive, and the first match in sheet order wins.
        For i As Integer = 0 To PicShapes.Count - 1
            Dim bounds = PicShapes(i)
            If p.X >= bounds.Left And p.X <= bounds.Right And p.Y >= bounds.Top And p.Y <= bounds.Bottom Then

                Return VisiblePictures(i).Name
            End If
        Next


        Return ""
    End Function

    Private Function CollectVisibleShapes()
        Dim hwnd As Integer
        Dim activeWin As Microsoft.Office.Interop.Excel.Window = ExcelHost.Application.ActiveWindow
        Dim pnl As Microsoft.Office.Interop.Excel.Pane = activeWin.ActivePane

        Dim activeWs As Microsoft.Office.Interop.Excel.Worksheet = activeWin.ActiveSheet
        Dim r = pnl.VisibleRange
        ' Both lists are cleared together so that index i stays paired across them.
        VisiblePictures.Clear()
        PicShapes.Clear()
        For Each s As Microsoft.Office.Interop.Excel.Shape In activeWs.Shapes

            ' A shape counts when the cells it spans overlap the visible range, so partly
            ' scrolled-off pictures are kept; Intersect returns Nothing when there is no overlap.
            If ExcelHost.Application.Intersect(activeWs.Range(s.TopLeftCell, s.BottomRightCell), r) IsNot Nothing Then

                ' Only embedded and linked pictures are collected; all other shape types are
                ' skipped.
                If s.Type = Microsoft.Office.Core.MsoShapeType.msoPicture Or s.Type = Microsoft.Office.Core.MsoShapeType.msoLinkedPicture Then
                    VisiblePictures.Add(s)
                End If
            End If
        Next
        hwnd = ExcelHost.Application.Hwnd
        ' Descends two levels of child windows from the Excel main window; the resulting handle is
        ' what ShapeBoundsWriter.Apply receives.
        hwnd = NativeMethods.FindWindowEx(hwnd, 0, LocalizedText.StringTable.GetString(78374), Nothing)
        hwnd = NativeMethods.FindWindowEx(hwnd, 0, LocalizedText.StringTable.GetString(78390), Nothing)


        Dim bounds As ShapeBounds
        For Each s As Microsoft.Office.Interop.Excel.Shape In VisiblePictures
            bounds = New ShapeBounds
            ' The pane converts points to screen pixels, matching GetCursorPos. For example, a
            ' picture at Left 10 with Width 50 points gets Left from PointsToScreenPixelsX(10) and
            ' Right from PointsToScreenPixelsX(60).
            bounds.Left = pnl.PointsToScreenPixelsX(s.Left)
            bounds.Right = pnl.PointsToScreenPixelsX(s.Left + s.Width)
            bounds.Top = pnl.PointsToScreenPixelsY(s.Top)
            bounds.Bottom = pnl.PointsToScreenPixelsY(s.Top + s.Height)

            ShapeBoundsWriter.Apply(hwnd, bounds)
            PicShapes.Add(bounds)
            MessageBoxService.DebugLog.Write( _
 bounds.Left & LocalizedText.StringTable.GetString(76712) & bounds.Top & LocalizedText.StringTable.GetString(76712) & bounds.Right & LocalizedText.StringTable.GetString(76712) & bounds.Bottom _
 )
        Next

    End Function

End Module
End Namespace
