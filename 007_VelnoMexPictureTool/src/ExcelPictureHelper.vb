' Inserts image files into an Excel or WPS worksheet, either as floating picture shapes or as the
' fill of a cell comment, and provides helpers that collect picture shapes in a range and rotate
' an image. Each insert method opens the file once only to read its pixel size, releases the
' bitmap, converts to points through UnitHelper, picks a target size by ExcelPictureSizeType, then
' adds the shape and can resize rows and columns to fit it. Problems are reported through
' CommHelper.PR and Dbg.AddMsg, and the method returns Nothing or False instead of throwing. The
' only outside state read is the GLB.isWPS flag.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Imazen.WebP

''' <summary>
''' 图片插入帮助
''' </summary>
Class ExcelPictureHelper

    ''' <summary>
    ''' Places one picture at the top-left of a single cell and returns the new shape, or Nothing
    ''' when the file cannot be loaded or insertion fails.
    ''' </summary>
    Public Shared Function DoInsertImageToCell(ByVal first As Range, ByVal fp As String, ByVal sizeType As ExcelPictureSizeType, ByVal fixedh As Double, ByVal fixedw As Double, ByVal bLockHW As Boolean, ByVal bResizeCell As Boolean, ByVal bShowCellBoarder As Boolean) As Microsoft.Office.Interop.Excel.Shape
        Dim fn As String = ""
        ' These cell-based defaults are replaced by the file size as soon as the bitmap loads. A
        ' sizeType matched by none of the branches below keeps that file size.
        Dim pictItemHeight As Double = first.Height
        Dim pictItemWidth As Double = first.Width
        Dim bmpW As Integer = 0
        Dim bmpH As Integer = 0
        Try
            Dim oBmp As Bitmap = Nothing
            ' The bitmap is needed only for its pixel size. It is disposed straight after, so the
            ' GDI+ image is released before Excel is given the same path.
            oBmp = System.Drawing.Bitmap.FromFile(fp)
            If oBmp Is Nothing Then Return Nothing
            bmpW = oBmp.Width
            bmpH = oBmp.Height
            pictItemHeight = UnitHelper.Px2Pound(oBmp.Height)
            pictItemWidth = UnitHelper.Px2Pound(oBmp.Width)
            oBmp.Dispose()
            oBmp = Nothing
            GC.Collect()
        Catch ex As Exception
            ' On a load failure the method stops before the worksheet is touched.
            CommHelper.PR("无法导入图片：" & fp & " == " & ex.Message)
            Dbg.AddMsg("无法导入图片：" & ex.Message & " 图片：" & fp)
            Return Nothing
        End Try
        Try
            ' With a border, 1 point is removed so the picture sits inside the grid line. For
            ' CellHeight on a 30 pt cell and a 200x100 px image, the height is 29 and the width is
            ' 2*29-1 = 57, because the border is subtracted again from the derived side.
            If sizeType = ExcelPictureSizeType.FileSize Then
                pictItemHeight = UnitHelper.Px2Pound(bmpH)
                pictItemWidth = UnitHelper.Px2Pound(bmpW)
            ElseIf sizeType = ExcelPictureSizeType.CellSize Then
                pictItemHeight = first.Height - IIf(bShowCellBoarder, 1, 0)
                pictItemWidth = first.Width - IIf(bShowCellBoarder, 1, 0)
            ElseIf sizeType = ExcelPictureSizeType.CellHeight Then
                pictItemHeight = first.Height - IIf(bShowCellBoarder, 1, 0)
                pictItemWidth = bmpW / bmpH * pictItemHeight - IIf(bShowCellBoarder, 1, 0)
            ElseIf sizeType = ExcelPictureSizeType.CellWidth Then
                pictItemWidth = first.Width - IIf(bShowCellBoarder, 1, 0)
                pictItemHeight = bmpH / bmpW * pictItemWidth - IIf(bShowCellBoarder, 1, 0)
            ElseIf sizeType = ExcelPictureSizeType.FixedSize Then
                ' fixedh is in pixels. With the lock set, fixedw is ignored and the width follows
                ' the image ratio: fixedh 100 on a 400x200 px image gives 200 px, and both values
                ' then go through Px2Pound.
                If bLockHW Then
                    pictItemHeight = UnitHelper.Px2Pound(fixedh)
                    pictItemWidth = UnitHelper.Px2Pound(bmpW / bmpH * fixedh)
                Else
                    pictItemHeight = UnitHelper.Px2Pound(fixedh)
                    pictItemWidth = UnitHelper.Px2Pound(fixedw)
                End If
            End If
            ' LinkToFile is msoFalse and SaveWithDocument is msoTrue, so the workbook holds its
            ' own embedded copy. The 1 point offset matches the border inset used for the size.
            Dim it As Microsoft.Office.Interop.Excel.Shape = first.Worksheet.Shapes.AddPicture(fp, MsoTriState.msoFalse, MsoTriState.msoTrue, first.Left + IIf(bShowCellBoarder, 1, 0), first.Top + IIf(bShowCellBoarder, 1, 0), pictItemWidth, pictItemHeight)
            ' Under WPS the same Left and Top are assigned again after insertion.
            If GLB.isWPS Then
                it.Left = first.Left + +IIf(bShowCellBoarder, 1, 0)
                it.Top = first.Top + IIf(bShowCellBoarder, 1, 0)
            End If
            If bResizeCell Then
                ' The shape's own size is used, plus 1 point on each side when borders are shown.
                ' Row height is set in points, but ColumnWidth uses Excel's character-based unit,
                ' hence Pound2ColumnWidth.
                first.EntireRow.RowHeight = it.Height + IIf(bShowCellBoarder, 2, 0)
                first.EntireColumn.ColumnWidth = UnitHelper.Pound2ColumnWidth(it.Width + IIf(bShowCellBoarder, 2, 0))
            End If
            If it IsNot Nothing Then
                ' The shape takes the bare file name, e.g. a path ending in photo.png gives
                ' "photo.png".
                it.Name = System.IO.Path.GetFileName(fp)
            End If
            Return it
        Catch ex As Exception
            ' An error after AddPicture, for example while resizing rows, still returns Nothing
            ' even though the shape is already on the sheet.
            CommHelper.PR("导入图片出错：" & fp & " == " & ex.Message)
            Dbg.AddMsg("导入图片出错：" & ex.Message & " 图片：" & fp)
        End Try
        Return Nothing

    End Function

    ''' <summary>
    ''' Works like DoInsertImageToCell, but sizes against a whole merged area and also reads WebP
    ''' files.
    ''' </summary>
    Public Shared Function DoInsertImageToMergeCell(ByVal oneCell As Range, ByVal fp As String, ByVal sizeType As ExcelPictureSizeType, ByVal fixedh As Double, ByVal fixedw As Double, ByVal bLockHW As Boolean, ByVal bResizeCell As Boolean, ByVal bShowCellBoarder As Boolean) As Microsoft.Office.Interop.Excel.Shape
        Dim pictCellItem As Range = oneCell
        Dim pictArea As Range = oneCell
        ' For a merged cell, the size is taken from the full merge area and the position from its
        ' top-left cell. Otherwise both use oneCell.
        If oneCell.MergeCells Then
            pictArea = oneCell.MergeArea
            pictCellItem = oneCell.MergeArea.Cells(1, 1)
        End If

        Dim pictItemHeight As Double = pictArea.Height
        Dim pictItemWidth As Double = pictArea.Width
        Dim fn As String = ""
        Dim bmpW As Integer = 0
        Dim bmpH As Integer = 0
        Try
            Dim oBmp As Bitmap = Nothing
            ' GDI+ cannot decode WebP, so these files go through the Imazen decoder. The
            ' comparison ignores case, so any ".webp" extension takes this path.
            If String.Equals(System.IO.Path.GetExtension(fp), ".webp", StringComparison.OrdinalIgnoreCase) Then
                Dim webpBytes() As Byte = System.IO.File.ReadAllBytes(fp)
                Dim decoder As New SimpleDecoder
                ' The file is read fully into memory and decoded from the bytes, so no handle to
                ' the file is held.
                oBmp = decoder.DecodeFromBytes(webpBytes, webpBytes.Length)
            Else
                oBmp = System.Drawing.Bitmap.FromFile(fp)
            End If

            If oBmp Is Nothing Then Return Nothing
            bmpW = oBmp.Width
            bmpH = oBmp.Height
            pictItemHeight = UnitHelper.Px2Pound(oBmp.Height)
            pictItemWidth = UnitHelper.Px2Pound(oBmp.Width)

            oBmp.Dispose()
            oBmp = Nothing
            GC.Collect()
        Catch ex As Exception
            CommHelper.PR("无法导入图片：" & fp & " == " & ex.Message)
            Dbg.AddMsg("无法导入图片：" & ex.Message & " 图片：" & fp)
            Return Nothing
        End Try

        Try
            If sizeType = ExcelPictureSizeType.FileSize Then
                pictItemHeight = UnitHelper.Px2Pound(bmpH)
                pictItemWidth = UnitHelper.Px2Pound(bmpW)
            ElseIf sizeType = ExcelPictureSizeType.CellSize Then
                pictItemHeight = pictArea.Height - IIf(bShowCellBoarder, 1, 0)
                pictItemWidth = pictArea.Width - IIf(bShowCellBoarder, 1, 0)
            ElseIf sizeType = ExcelPictureSizeType.CellHeight Then
                pictItemHeight = pictArea.Height - IIf(bShowCellBoarder, 1, 0)
                pictItemWidth = bmpW / bmpH * pictItemHeight - IIf(bShowCellBoarder, 1, 0)
            ElseIf sizeType = ExcelPictureSizeType.CellWidth Then
                pictItemWidth = pictArea.Width - IIf(bShowCellBoarder, 1, 0)
                pictItemHeight = bmpH / bmpW * pictItemWidth - IIf(bShowCellBoarder, 1, 0)
            ElseIf sizeType = ExcelPictureSizeType.FixedSize Then
                If bLockHW Then
                    pictItemHeight = UnitHelper.Px2Pound(fixedh)
                    pictItemWidth = UnitHelper.Px2Pound(bmpW / bmpH * fixedh)
                Else
                    pictItemHeight = UnitHelper.Px2Pound(fixedh)
                    pictItemWidth = UnitHelper.Px2Pound(fixedw)
                End If
            End If

            ' AddPicture still receives the original path, whatever decoder was used for the size.
            Dim it As Microsoft.Office.Interop.Excel.Shape = oneCell.Worksheet.Shapes.AddPicture(fp,
                                                                                      MsoTriState.msoFalse,
                                                                                      MsoTriState.msoTrue,
                                                                                      pictCellItem.Left + IIf(bShowCellBoarder, 1, 0),
                                                                                      pictCellItem.Top + IIf(bShowCellBoarder, 1, 0),
                                                                                       pictItemWidth,
                                                                                       pictItemHeight)
            If GLB.isWPS Then
                it.Left = pictCellItem.Left + +IIf(bShowCellBoarder, 1, 0)
                it.Top = pictCellItem.Top + IIf(bShowCellBoarder, 1, 0)
            End If
            If bResizeCell Then
                ' A multi-cell area spreads the target size evenly. For a 2x3 merge holding a
                ' 100x150 pt picture with borders, each row becomes 102/2 = 51 pt. The width is
                ' converted to column units first, so each column gets Pound2ColumnWidth(152)/3.
                If pictArea.Cells.Count >= 2 Then
                    Dim hh As Double = it.Height + IIf(bShowCellBoarder, 2, 0)
                    Dim ww As Double = UnitHelper.Pound2ColumnWidth(it.Width + IIf(bShowCellBoarder, 2, 0))
                    For Each pr As Range In pictArea.Rows
                        pr.EntireRow.RowHeight = hh / pictArea.Rows.Count
                    Next
                    For Each pr As Range In pictArea.Columns
                        pr.EntireColumn.ColumnWidth = ww / pictArea.Columns.Count
                    Next
                Else
                    ' A single cell is handled the same way as in DoInsertImageToCell.
                    pictArea.EntireRow.RowHeight = it.Height + IIf(bShowCellBoarder, 2, 0)
                    pictArea.EntireColumn.ColumnWidth = UnitHelper.Pound2ColumnWidth(it.Width + IIf(bShowCellBoarder, 2, 0))
                End If
            End If
            If it IsNot Nothing Then
                it.Name = System.IO.Path.GetFileName(fp)
            End If
            Return it
        Catch ex As Exception
            CommHelper.PR("导入图片出错：" & fp & " == " & ex.Message)
            Dbg.AddMsg("导入图片出错：" & ex.Message & " 图片：" & fp)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Replaces any comment on the cell with an empty one whose shape is filled with the picture.
    ''' Returns True on success, False on failure. Borders and resizing of cells are not handled
    ''' here.
    ''' </summary>
    Public Shared Function DoInsertImageToComment(ByVal first As Range, ByVal fp As String, ByVal sizeType As ExcelPictureSizeType, ByVal fixedh As Double, ByVal fixedw As Double, ByVal bLockHW As Boolean) As Boolean
        Dim fn As String = ""
        Dim bmpW As Integer = 0
        Dim bmpH As Integer = 0
        Try
            Dim oBmp As Bitmap = Nothing
            oBmp = System.Drawing.Bitmap.FromFile(fp)
            If oBmp Is Nothing Then Return False
            bmpW = oBmp.Width
            bmpH = oBmp.Height
            oBmp.Dispose()
            oBmp = Nothing
            GC.Collect()
        Catch ex As Exception
            CommHelper.PR("无法导入图片：" & fp & " == " & ex.Message)
            Dbg.AddMsg("无法导入图片：" & ex.Message & " 图片：" & fp)
            Return False
        End Try

        Try
            Dim tarCell As Range = first
            ' The old comment is cleared first so AddComment does not fail, and so that
            ' tarCell.Comment exists for the shape calls below.
            tarCell.ClearComments() '清除原有备注信息
            tarCell.AddComment("")
            ' The comment is first sized to the file. sizeType has no CellWidth branch here, so
            ' that mode keeps this file size.
            tarCell.Comment.Shape.Width = UnitHelper.Px2Pound(bmpW) '设置批注宽度
            tarCell.Comment.Shape.Height = UnitHelper.Px2Pound(bmpH) '设置批注高度
            tarCell.Comment.Shape.Fill.UserPicture(fp) '将图片填充进批注中
            Dim sp As Microsoft.Office.Interop.Excel.Shape = tarCell.Comment.Shape
            If sizeType = ExcelPictureSizeType.FileSize Then
                sp.Height = UnitHelper.Px2Pound(bmpH)
                sp.Width = UnitHelper.Px2Pound(bmpW)
            ElseIf sizeType = ExcelPictureSizeType.CellSize Then
                sp.Height = first.Height
                sp.Width = first.Width
            ElseIf sizeType = ExcelPictureSizeType.CellHeight Then
                sp.Height = first.Height
                ' The width is derived from the height just assigned, e.g. a 20 pt cell and a
                ' 300x150 px image give a 40 pt width.
                sp.Width = bmpW / bmpH * sp.Height
            ElseIf sizeType = ExcelPictureSizeType.FixedSize Then
                If bLockHW Then
                    sp.Height = UnitHelper.Px2Pound(fixedh)
                    sp.Width = UnitHelper.Px2Pound(bmpW / bmpH * fixedh)
                Else
                    sp.Height = UnitHelper.Px2Pound(fixedh)
                    sp.Width = UnitHelper.Px2Pound(fixedw)
                End If
            End If
            sp = Nothing
            tarCell = Nothing
            Return True
        Catch ex As Exception
            CommHelper.PR(fp & " == " & ex.Message)
            Dbg.AddMsg("导入图片出错：" & ex.Message & " 图片：" & fp)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Returns the shapes whose top-left anchor cell lies inside tar. Intersect gives Nothing when
    ''' the two ranges do not overlap.
    ''' </summary>
    Public Shared Function GetRangeShpList(ByVal tar As Range, ByVal isAllShape As Boolean) As List(Of Microsoft.Office.Interop.Excel.Shape)
        Dim sps As New List(Of Microsoft.Office.Interop.Excel.Shape)
        Try
            Dim shpSheet As Worksheet = tar.Worksheet
            If shpSheet.Shapes.Count = 0 Then Return sps
            ' In all-shape mode each anchored shape is added whatever its type, and a group is
            ' added as one item. Otherwise only pictures and linked pictures are kept, including
            ' those inside anchored groups.
            If isAllShape Then
                For Each sp As Microsoft.Office.Interop.Excel.Shape In shpSheet.Shapes
                    If shpSheet.Application.Intersect(tar, sp.TopLeftCell) IsNot Nothing Then
                        sps.Add(sp)
                    End If
                Next
            Else
                For Each sp As Microsoft.Office.Interop.Excel.Shape In shpSheet.Shapes
                    If sp.Type = MsoShapeType.msoPicture Or sp.Type = MsoShapeType.msoLinkedPicture Then
                        If shpSheet.Application.Intersect(tar, sp.TopLeftCell) IsNot Nothing Then
                            sps.Add(sp)
                        End If
                    End If
                    If sp.Type = MsoShapeType.msoGroup Then
                        If shpSheet.Application.Intersect(tar, sp.TopLeftCell) IsNot Nothing Then
                            For Each gp As Object In sp.GroupItems
                                If gp.Type = MsoShapeType.msoPicture Or gp.Type = MsoShapeType.msoLinkedPicture Then
                                    ' Group members are late-bound Objects, and each one is added
                                    ' to the typed list as it is.
                                    sps.Add(gp)
                                End If
                            Next
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ' After an error, the shapes gathered so far are still returned.
            Log.Err(ex.Message & vbCrLf & ex.StackTrace)
        End Try

        Return sps
    End Function

    ''' <summary>
    ''' Returns a new bitmap holding img rotated by angle degrees about its centre. The canvas is
    ''' enlarged to the rotated bounds so no corner is clipped. img is left open, and the caller
    ''' owns both images.
    ''' </summary>
    Public Shared Function RotateImg(ByVal img As Drawing.Image, ByVal angle As Single) As Drawing.Image
        Dim w As Integer = img.Width
        Dim h As Integer = img.Height

        Dim mtr As New Matrix()
        mtr.RotateAt(angle, New PointF(w / 2, h / 2), MatrixOrder.Append)

        '计算旋转后的矩形区域
        Dim rectPath As New GraphicsPath()
        rectPath.AddRectangle(New RectangleF(0, 0, w, h))
        ' GetBounds with the matrix gives the axis-aligned box of the rotated rectangle. For
        ' 100x50 at 90 degrees this is about 50x100.
        Dim bound As RectangleF = rectPath.GetBounds(mtr)
        Dim dix As New Bitmap(CInt(bound.Width), CInt(bound.Height))
        Dim g = Drawing.Graphics.FromImage(dix)

        '插值算法的质量
        g.InterpolationMode = InterpolationMode.Bilinear
        '设置高质量,低速度呈现平滑程度
        g.SmoothingMode = SmoothingMode.HighQuality
        '得到旋转后的图像参数
        Dim pt As New Drawing.Point(CInt(bound.Width - w) / 2, CInt(bound.Height - h) / 2)
        ' The original-size rectangle is centred on the new canvas. For the 100x50 case, pt is
        ' (-25, 25) and the centre is (25, 50), which is also the canvas centre.
        Dim rect As New Drawing.Rectangle(pt.X, pt.Y, w, h)
        Dim center As New Drawing.Point(rect.X + rect.Width / 2, rect.Y + rect.Height / 2)
        ' Translate, rotate, then translate back turns the drawing about the rectangle's centre
        ' rather than the canvas origin.
        g.TranslateTransform(center.X, center.Y)
        g.RotateTransform(angle)
        '为了接下来计算坐标原点,故要再平移
        g.TranslateTransform(-center.X, -center.Y)
        g.DrawImage(img, rect)

        '重至绘图的所有变化
        g.ResetTransform()

        g.Save()
        g.Dispose()
        rectPath.Dispose()
        mtr.Dispose()
        ' Canvas areas the rotated image does not cover stay transparent, as a new Bitmap starts
        ' fully transparent.
        Return dix
    End Function

End Class

 
