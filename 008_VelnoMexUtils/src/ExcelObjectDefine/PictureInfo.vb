' Plain data holders that describe images found in Excel worksheets. PictureInfo records a
' picture's bytes, its row and column bounds, its sheet name and an id. PictureInfoExt adds a name
' to that. PicturePathInfo keeps only a file path and reads the bytes on demand. CommentModel ties
' image bytes to a single cell with a note. CellImageInfo collects a cell image together with its
' neighbouring cell values and identifiers.
Namespace VelnoMex.Utils.ExcelObjectDefine
Public Class CommentModel
    Public Property ImgData As Byte()
    Public Property Row As Integer
    Public Property Col As Integer
    Public Property Note As String
    Public Property CellValue As String
    Public Property WsName As String

    ''' <summary>
    ''' The value parameter is stored in CellValue. All six arguments are assigned as given, with no
    ''' validation.
    ''' </summary>
    Public Sub New(imgData As Byte(), row As Integer, col As Integer, note As String, value As String, wsName As String)
        Me.ImgData = imgData
        Me.Row = row
        Me.Col = col
        Me.Note = note
        Me.CellValue = value
        Me.WsName = wsName
    End Sub
End Class

    Public Class PictureInfo
        ''' <summary>
        ''' 图片标识
        ''' </summary>
        ''' <returns></returns>
        Public Property Id As Integer

        ''' <summary>
        ''' 所属工作表名
        ''' </summary>
        ''' <returns></returns>
        Public Property WsName As String

        ''' <summary>
        ''' These four bounds give the cell range the picture covers. The constructor stores them as
        ''' passed and does not check that Min is less than or equal to Max.
        ''' </summary>
        Public Property MinRow As Integer
        Public Property MaxRow As Integer
        Public Property MinCol As Integer
        Public Property MaxCol As Integer
        Public Property PictureData As Byte()
        ''' <summary>
        ''' The constructor takes the bounds first, in row-then-column order, and takes the id last.
        ''' Callers must match this order, because all four bounds are plain Integers and a mix-up
        ''' would not be caught.
        ''' </summary>
        Public Sub New(minRow As Integer, maxRow As Integer, minCol As Integer, maxCol As Integer, pictureData As Byte(), wsName As String, id As Integer)
            Me.Id = id
            Me.WsName = wsName
            Me.MinRow = minRow
            Me.MaxRow = maxRow
            Me.MinCol = minCol
            Me.MaxCol = maxCol
            Me.PictureData = pictureData
        End Sub
    End Class
    ''' <summary>
    ''' 带名称的图片信息
    ''' </summary>
    Public Class PictureInfoExt
        Inherits PictureInfo
        Public Property Name As String
        ''' <summary>
        ''' The constructor does not set Name, so it stays Nothing until it is assigned separately.
        ''' </summary>
        Public Sub New(minRow As Integer, maxRow As Integer, minCol As Integer, maxCol As Integer, pictureData As Byte(), wsName As String, id As Integer)
            MyBase.New(minRow, maxRow, minCol, maxCol, pictureData, wsName, id)
        End Sub
    End Class

    ''' <summary>
    ''' 表示从Excel中提取的单元格图片及其相关信息
    ''' </summary>
    Public Class CellImageInfo
        ''' <summary>
        ''' 所在单元格
        ''' </summary>
        Public Property CellAddress As String

        ''' <summary>
        ''' 单元格值
        ''' </summary>
        Public Property CellValue As String

        ''' <summary>
        ''' 图片右边单元格值
        ''' </summary>
        Public Property RightCellValue As String

        ''' <summary>
        ''' 图片左边单元格值
        ''' </summary>
        Public Property LeftCellValue As String

        ''' <summary>
        ''' 图片上边单元格值
        ''' </summary>
        Public Property TopCellValue As String

        ''' <summary>
        ''' 图片下边单元格值
        ''' </summary>
        Public Property BottomCellValue As String

        ''' <summary>
        ''' 图片占位替代文本
        ''' </summary>
        Public Property AlternativeText As String = Nothing

        ''' <summary>
        ''' 图片数据
        ''' </summary>
        Public Property ImageData As Byte()

        ''' <summary>
        ''' 图片原始文件名
        ''' </summary>
        Public Property OriginalFileName As String

        Public Property BusinessId As String
        Public Property RelationshipId As String
        Public Property Description As String
    End Class

    Public Class PicturePathInfo
        Inherits PictureInfo


        Public Property ImagePath As String

        Public Sub New(minRow As Integer, minCol As Integer, imagePath As String, wsName As String, id As Integer)
            ' 调用父类构造函数，但只传递行和列，因为图片路径不包含图片数据
            MyBase.New(minRow, Nothing, minCol, Nothing, Nothing, wsName, id)
            Me.ImagePath = imagePath
        End Sub


        ''' <summary>
        ''' 加载图片数据
        ''' </summary>
        ''' <returns></returns>
        Public Function LoadImageData() As Byte()
            ' A null path, an empty path or a file that does not exist returns Nothing without
            ' logging.
            If String.IsNullOrEmpty(ImagePath) OrElse Not System.IO.File.Exists(ImagePath) Then
                Return Nothing
            End If

            Try
                Return System.IO.File.ReadAllBytes(ImagePath)
            Catch ex As Exception
                ' A read failure, such as the file disappearing after the existence check, is
                ' logged and turned into Nothing. Callers therefore cannot tell a missing file
                ' from an unreadable one.
                Log.Debug($"加载图片失败: {ImagePath}, {ex.Message}")
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' 获取图片文件流
        ''' </summary>
        ''' <returns></returns>
        Public Function OpenImageStream() As System.IO.FileStream
            If String.IsNullOrEmpty(ImagePath) OrElse Not System.IO.File.Exists(ImagePath) Then
                Return Nothing
            End If

            Try
                ' The caller owns the returned stream and must dispose it. FileShare.Read lets
                ' other readers open the file at the same time but refuses writers while the
                ' stream stays open.
                Return New System.IO.FileStream(ImagePath, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)

            Catch ex As Exception
                Log.Debug($"打开图片流失败: {ImagePath}, {ex.Message}")
                Return Nothing
            End Try
        End Function
    End Class

End Namespace
