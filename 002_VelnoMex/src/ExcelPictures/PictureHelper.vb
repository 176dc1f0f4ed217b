' Inserts image files into an Excel worksheet as picture shapes or as comment backgrounds,
' collects picture shapes from a sheet or range, and copies a shape out as a bitmap. Each insert
' method first loads the file into a Bitmap to read its pixel size, converts pixels to points with
' UnitHelper, and then resizes the shape by the chosen ExcelPictureSizeType. It can also resize
' rows and columns to fit the result. Every method runs under On Error Resume Next, so a failing
' step is skipped and the method keeps going.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Excel
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Security
Imports System.Drawing
Imports System.Windows.Forms
Imports VelnoMex

Namespace ExcelPictures
Friend Class PictureHelper
#Region "图形"

    ''' <summary>
    ''' Places a picture at the top-left of a single cell range, sizes it by sizeType, and can
    ''' resize the cell's row and column to fit. When bBorder is set, the picture is inset by 1
    ''' point so the cell border stays visible.
    ''' </summary>
    Public Shared Function AddPicture(ByVal r As Excel.Range, ByVal sPictureFile As String, ByVal sizeType As ExcelPictureSizeType, ByVal fixedHeight As Double, ByVal fixedWidth As Double, ByVal fixedHeightOrWidth As Boolean, ByVal resizeRowHeight As Boolean, ByVal bBorder As Boolean) As Excel.Shape
        On Error Resume Next
        ' The range size is kept as a fallback: if the file cannot be loaded as a Bitmap, bmp
        ' stays Nothing and the shape is created at the cell's size.
        Dim shapeHeight As Double = r.Height
        Dim shapeWidth As Double = r.Width
        Dim bmp As Bitmap = New Bitmap(sPictureFile)
        If Not bmp Is Nothing Then
            shapeHeight = UnitHelper.Px2Pound(bmp.Height)
            shapeWidth = UnitHelper.Px2Pound(bmp.Width)
        End If


        ' The picture is embedded, not linked (LinkToFile false, SaveWithDocument true), so the
        ' workbook does not depend on the file afterwards.
        Dim shp As Excel.Shape = r.Worksheet.Shapes.AddPicture(sPictureFile, MsoTriState.msoFalse, MsoTriState.msoTrue, r.Left + IIf(bBorder, 1, 0), r.Top + IIf(bBorder, 1, 0), shapeWidth, shapeHeight)
        With shp
            If sizeType = ExcelPictureSizeType.FileSize Then
                .Height = UnitHelper.Px2Pound(bmp.Height)
                .Width = UnitHelper.Px2Pound(bmp.Width)
            ElseIf sizeType = ExcelPictureSizeType.CellSize Then
                .Height = r.Height - IIf(bBorder, 1, 0)
                .Width = r.Width - IIf(bBorder, 1, 0)
            ElseIf sizeType = ExcelPictureSizeType.CellHeight Then
                .Height = r.Height - IIf(bBorder, 1, 0)
                If bmp IsNot Nothing Then
                    ' Width keeps the image's aspect ratio, e.g. a 200x100 px image in a
                    ' 30-point-high cell gets width 2 x 30 = 60 points.
                    .Width = (bmp.Width / bmp.Height) * .Height
                End If
            ElseIf sizeType = ExcelPictureSizeType.FixedSize Then
                If fixedHeightOrWidth Then
                    ' fixedHeight and fixedWidth are in pixels. With fixedHeightOrWidth, only the
                    ' height is used and the width follows the ratio, e.g. 300x200 px with
                    ' fixedHeight 120 gives width 180 px before conversion.
                    .Height = UnitHelper.Px2Pound(fixedHeight)
                    If bmp IsNot Nothing Then
                        .Width = UnitHelper.Px2Pound((bmp.Width / bmp.Height) * fixedHeight)
                    End If
                Else
                    .Height = UnitHelper.Px2Pound(fixedHeight)
                    .Width = UnitHelper.Px2Pound(fixedWidth)
                End If
            End If

            If resizeRowHeight Then
                ' With a border, row height gets 2 extra points, 1 on each side of the 1-point
                ' inset. The whole row and column change, which also affects other cells in them.
                r.EntireRow.RowHeight = .Height + IIf(bBorder, 2, 0)
                ' Column width is measured in character units, not points, so the point width is
                ' converted with Pound2ColumnWidth.
                r.EntireColumn.ColumnWidth = UnitHelper.Pound2ColumnWidth(.Width + IIf(bBorder, 2, 0))
            End If
        End With

        ' Disposing the Bitmap releases its hold on the image file.
        If bmp IsNot Nothing Then bmp.Dispose()
        If shp IsNot Nothing Then
            ' The shape takes the file name with extension, so later lookups by name can find it.
            shp.Name = System.IO.Path.GetFileName(sPictureFile)
        End If
        Return shp
    End Function

    ''' <summary>
    ''' 插入图形（可合并单元格）
    ''' </summary>
    ''' <param name="r"></param>
    ''' <param name="sPictureFile"></param>
    ''' <param name="sizeType"></param>
    ''' <param name="fixedHeight"></param>
    ''' <param name="fixedWidth"></param>
    ''' <param name="fixedHeightOrWidth"></param>
    ''' <param name="resizeRowHeight"></param>
    ''' <param name="bBorder"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function AddPictureToRange(ByVal r As Excel.Range, ByVal sPictureFile As String, ByVal sizeType As ExcelPictureSizeType, ByVal fixedHeight As Double, ByVal fixedWidth As Double, ByVal fixedHeightOrWidth As Boolean, ByVal resizeRowHeight As Boolean, ByVal bBorder As Boolean) As Excel.Shape
        ' Same sizing rules as AddPicture, but a merged cell is treated as its whole merge area.
        On Error Resume Next
        Dim r1, rRowHeight, rColumn, rColumnWidth As Excel.Range
        Dim shapeHeight, shapeWidth, length, area As Double
        r1 = r
        rColumnWidth = r
        ' For a merged cell, sizing uses the full merge area, and placement uses the merge area's
        ' top-left cell.
        If r.MergeCells Then
            rColumnWidth = r.MergeArea
            r1 = r.MergeArea.Cells(1, 1)
        End If
        shapeHeight = rColumnWidth.Height
        shapeWidth = rColumnWidth.Width
        Dim bmp As Bitmap = New Bitmap(sPictureFile)
        If Not bmp Is Nothing Then
            shapeHeight = UnitHelper.Px2Pound(bmp.Height)
            shapeWidth = UnitHelper.Px2Pound(bmp.Width)
        End If

        Dim shp As Excel.Shape = r.Worksheet.Shapes.AddPicture(sPictureFile, MsoTriState.msoFalse, MsoTriState.msoTrue, r1.Left + IIf(bBorder, 1, 0), r1.Top + IIf(bBorder, 1, 0), shapeWidth, shapeHeight)

        With shp
            If sizeType = ExcelPictureSizeType.FileSize Then
                If Not bmp Is Nothing Then
                    .Height = UnitHelper.Px2Pound(bmp.Height)
                    .Width = UnitHelper.Px2Pound(bmp.Width)
                End If
            ElseIf sizeType = ExcelPictureSizeType.CellSize Then
                .Height = rColumnWidth.Height - IIf(bBorder, 1, 0)
                .Width = rColumnWidth.Width - IIf(bBorder, 1, 0)
            ElseIf sizeType = ExcelPictureSizeType.CellHeight Then
                .Height = rColumnWidth.Height - IIf(bBorder, 1, 0)
                If Not bmp Is Nothing Then
                    ' Unlike AddPicture, the 1-point border allowance is also taken off the
                    ' ratio-derived width here.
                    .Width = (bmp.Width / bmp.Height) * .Height - IIf(bBorder, 1, 0)
                End If
            ElseIf sizeType = ExcelPictureSizeType.FixedSize Then
                If fixedHeightOrWidth Then
                    .Height = UnitHelper.Px2Pound(fixedHeight)
                    If Not bmp Is Nothing Then
                        .Width = UnitHelper.Px2Pound((bmp.Width / bmp.Height) * fixedHeight)
                    End If
                Else
                    .Height = UnitHelper.Px2Pound(fixedHeight)
                    .Width = UnitHelper.Px2Pound(fixedWidth)
                End If
            End If

            If resizeRowHeight Then
                ' When the area spans several cells, the needed height and width are shared
                ' evenly. For example, a 100-point picture over 2 rows sets each row to 50 points,
                ' and the column-width units are divided across the columns the same way.
                If rColumnWidth.Cells.Count >= 2 Then
                    length = .Height + IIf(bBorder, 2, 0)
                    area = UnitHelper.Pound2ColumnWidth(.Width + IIf(bBorder, 2, 0))
                    For Each rRowHeight In rColumnWidth.Rows
                        rRowHeight.EntireRow.RowHeight = length / rColumnWidth.Rows.Count
                    Next
                    For Each rColumn In rColumnWidth.Columns
                        rColumn.EntireColumn.ColumnWidth = area / rColumnWidth.Columns.Count
                    Next
                Else
                    ' A single cell is resized directly, as in AddPicture.
                    rColumnWidth.EntireRow.RowHeight = .Height + IIf(bBorder, 2, 0)
                    rColumnWidth.EntireColumn.ColumnWidth = UnitHelper.Pound2ColumnWidth(.Width + IIf(bBorder, 2, 0))
                End If
            End If
        End With

        If bmp IsNot Nothing Then bmp.Dispose()
        If shp IsNot Nothing Then
            shp.Name = Path.GetFileName(sPictureFile)
        End If
        Return shp

    End Function


    ''' <summary>
    ''' 将一个图像添加为控件区域（注释或批注）的背景
    ''' </summary>
    ''' <param name="r">控件区域</param>
    ''' <param name="sPictureFile">图片文件</param>
    ''' <param name="sizeType">大小调整方法</param>
    ''' <param name="fixedHeight"></param>
    ''' <param name="fixedWidth"></param>
    ''' <param name="fixedHeightOrWidth"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetCommentPicture(ByVal r As Excel.Range, ByVal sPictureFile As String, ByVal sizeType As ExcelPictureSizeType, ByVal fixedHeight As Double, ByVal fixedWidth As Double, ByVal fixedHeightOrWidth As Boolean) As Boolean
        ' Replaces the range's comments with a new one whose shape is filled with the image.
        ' Returns False only when the file could not be loaded as a Bitmap.
        On Error Resume Next

        Dim bmp As Bitmap = New Bitmap(sPictureFile)
        If bmp Is Nothing Then
            Return False
        End If

        With r
            ' Existing comments are cleared first, because AddComment on a cell that already has a
            ' comment would fail and be skipped.
            .ClearComments()
            .AddComment("")

            ' The comment shape starts at the image's own point size before any sizeType
            ' adjustment.
            .Comment.Shape.Width = UnitHelper.Px2Pound(bmp.Width)
            .Comment.Shape.Height = UnitHelper.Px2Pound(bmp.Height)
            ' UserPicture fills the comment shape's background with the file, so the image scales
            ' with the shape.
            .Comment.Shape.Fill.UserPicture(sPictureFile)

            With .Comment.Shape
                If sizeType = ExcelPictureSizeType.FileSize Then
                    If bmp IsNot Nothing Then
                        .Height = UnitHelper.Px2Pound(bmp.Height)
                        .Width = UnitHelper.Px2Pound(bmp.Width)
                    End If
                ElseIf sizeType = ExcelPictureSizeType.CellSize Then
                    ' CellSize matches the range's full height and width, with no border
                    ' allowance, since a comment floats outside the cell.
                    .Height = r.Height
                    .Width = r.Width
                ElseIf sizeType = ExcelPictureSizeType.CellHeight Then
                    .Height = r.Height
                    If bmp IsNot Nothing Then
                        .Width = (bmp.Width / bmp.Height) * .Height
                    End If
                ElseIf sizeType = ExcelPictureSizeType.FixedSize Then
                    If fixedHeightOrWidth Then
                        .Height = UnitHelper.Px2Pound(fixedHeight)
                        .Width = UnitHelper.Px2Pound((bmp.Width / bmp.Height) * fixedHeight)
                    Else
                        .Height = UnitHelper.Px2Pound(fixedHeight)
                        .Width = UnitHelper.Px2Pound(fixedWidth)
                    End If
                End If
            End With
        End With

        ' True is returned whenever the Bitmap loaded, even if a later step was skipped because of
        ' an error.
        If bmp IsNot Nothing Then bmp.Dispose()
        Return True
    End Function

    ''' <summary>
    ''' 获取指定的工作表里的所有图像
    ''' </summary>
    ''' <param name="ws"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPictureShapes(ws As Excel.Worksheet) As List(Of Excel.Shape)
        ' Collects every shape on the sheet whose type is an embedded or linked picture. Other
        ' shape types are ignored, and a shape whose Type cannot be read is skipped.
        On Error Resume Next
        Dim shapeList As New List(Of Excel.Shape)
        Dim so
        For Each so In ws.Shapes
            If (so.Type = MsoShapeType.msoPicture) Or (so.Type = MsoShapeType.msoLinkedPicture) Then
                shapeList.Add(so)
            End If
        Next
        Return shapeList
    End Function

    ''' <summary>
    ''' 获取单元格内或单元格内的图像
    ''' </summary>
    ''' <param name="r"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPicturesInRange(r As Excel.Range) As List(Of Excel.Shape)
        On Error Resume Next
        Dim shapeList As List(Of Excel.Shape)     ' 指定单元格中的的图片
        Dim ws As Excel.Worksheet = r.Worksheet
        shapeList = New List(Of Excel.Shape)
        Dim so As Excel.Shape
        For Each so In ws.Shapes
            If (so.Type = MsoShapeType.msoPicture) Or (so.Type = MsoShapeType.msoLinkedPicture) Then
                ' 如果范围相交
                If ws.Application.Intersect(r, so.TopLeftCell) IsNot Nothing Then
                    shapeList.Add(so)
                End If
            End If
        Next
        Return shapeList
    End Function

    ''' <summary>
    ''' Renders a shape as it appears on screen and reads it back through the Windows clipboard.
    ''' Returns Nothing for a null shape or when no bitmap arrives. The clipboard's previous
    ''' contents are lost, and WinForms clipboard calls need an STA thread.
    ''' </summary>
    Public Shared Function CopyShapeAsBitmap(s As Excel.Shape) As Bitmap
        On Error Resume Next
        If s Is Nothing Then
            Return Nothing
        End If
        ' The clipboard is cleared first so a bitmap left over from earlier is not returned as if
        ' it were this shape.
        Clipboard.Clear()
        s.CopyPicture(Excel.XlPictureAppearance.xlScreen, Excel.XlCopyPictureFormat.xlBitmap)
        If Clipboard.GetDataObject().GetDataPresent(DataFormats.Bitmap) Then
            Dim img = Clipboard.GetImage()
            Return img
        End If
        Return Nothing
    End Function

#End Region

End Class
End Namespace
