' Holds the picture records that the sheet readers produce, together with the NPOI-side picture
' lookup. PicturesInfo keeps a picture's row and column span, its image bytes and its Id.
' PicturesInfoName replaces the Id with a Name that the caller fills in after construction.
' NpoiExtend routes a generic ISheet to the overload for its concrete HSSF (.xls) or XSSF (.xlsx)
' sheet type. IsInternalOrIntersect decides whether a picture's span lies within, or meets, a row
' and column range.
Imports NPOI.HSSF.UserModel
Imports NPOI.XSSF.UserModel
Imports NPOI.SS.UserModel

Namespace NPOIHelperNS
Public Class PicturesInfo
    #Region "Properties"
    Public Property Id As Integer
    Public Property MinRow As Integer
    Public Property MaxRow As Integer
    Public Property MinCol As Integer
    Public Property MaxCol As Integer
    Public Property PictureData As Byte()
    #End Region

    #Region "Constructors"

    Public Sub New(minRow As Integer, maxRow As Integer, minCol As Integer, maxCol As Integer, pictureData As Byte(), id As Integer)
        Me.Id = id
        Me.MinRow = minRow
        Me.MaxRow = maxRow
        Me.MinCol = minCol
        Me.MaxCol = maxCol
        Me.PictureData = pictureData
    End Sub

    #End Region
End Class

Public Class PicturesInfoName
#Region "Properties"
    Public Property MinRow As Integer
    Public Property MaxRow As Integer
    Public Property MinCol As Integer
    Public Property MaxCol As Integer
    Public Property Name As String
    Public Property PictureData As Byte()
#End Region

#Region "Constructors"

    Public Sub New(minRow As Integer, maxRow As Integer, minCol As Integer, maxCol As Integer, pictureData As Byte())
        Me.MinRow = minRow
        Me.MaxRow = maxRow
        Me.MinCol = minCol
        Me.MaxCol = maxCol
        Me.PictureData = pictureData
    End Sub

#End Region
End Class

Partial Public Class NpoiExtend
    ''' <summary>
    ''' A bound given as Nothing falls back to the picture's own bound, or to the other bound where
    ''' that lies beyond the picture, so that side never excludes it nor turns the range round.
    ''' onlyInternal asks for full containment; otherwise any overlap counts, and touching edges
    ''' count too.
    ''' </summary>
    Private Shared Function IsInternalOrIntersect(rangeMinRow As Integer?, rangeMaxRow As Integer?, rangeMinCol As Integer?, rangeMaxCol As Integer?, pictureMinRow As Integer, pictureMaxRow As Integer, pictureMinCol As Integer, pictureMaxCol As Integer, onlyInternal As Boolean) As Boolean
        ' Example: with rangeMinRow Nothing, rangeMaxRow 5 and picture rows 7 to 9, minR = Min(7,
        ' 5) = 5 and maxR = 5, so the range stays 5..5 instead of turning into 7..5.
        Dim minR As Integer = If(rangeMinRow, Math.Min(pictureMinRow, If(rangeMaxRow, pictureMinRow)))
        Dim maxR As Integer = If(rangeMaxRow, Math.Max(pictureMaxRow, If(rangeMinRow, pictureMaxRow)))
        Dim minC As Integer = If(rangeMinCol, Math.Min(pictureMinCol, If(rangeMaxCol, pictureMinCol)))
        Dim maxC As Integer = If(rangeMaxCol, Math.Max(pictureMaxCol, If(rangeMinCol, pictureMaxCol)))

        If onlyInternal Then
            ' Not maxC < pictureMaxCol is the same as maxC >= pictureMaxCol, so all four sides
            ' must enclose the picture.
            Return minR <= pictureMinRow AndAlso maxR >= pictureMaxRow AndAlso minC <= pictureMinCol AndAlso Not maxC < pictureMaxCol
        Else
            ' Two spans overlap when the sum of their lengths is at least the distance between
            ' their summed ends. For range rows 2 to 4 and picture rows 4 to 6, 2 + 2 >= |6 - 10|
            ' = 4, so touching edges count; picture rows 5 to 6 give 3 < 5, so there is no
            ' overlap.
            Return Math.Abs(maxR - minR) + Math.Abs(pictureMaxRow - pictureMinRow) >= Math.Abs(maxR + minR - pictureMaxRow - pictureMinRow) AndAlso Not Math.Abs(maxC - minC) + Math.Abs(pictureMaxCol - pictureMinCol) < Math.Abs(maxC + minC - pictureMaxCol - pictureMinCol)
        End If
    End Function

    Public Shared Function GetAllPictureInfos(sheet As ISheet) As List(Of PicturesInfo)
        ' With all four bounds Nothing, no side of the range narrows the search.
        Return GetAllPictureInfos(sheet, Nothing, Nothing, Nothing, Nothing, True)
    End Function

    Public Shared Function GetAllPictureInfos(sheet As ISheet, minRow As Integer?, maxRow As Integer?, minCol As Integer?, maxCol As Integer?, Optional onlyInternal As Boolean = True) As List(Of PicturesInfo)
        If TypeOf sheet Is HSSFSheet Then
            Return GetAllPictureInfos(CType(sheet, HSSFSheet), minRow, maxRow, minCol, maxCol, onlyInternal)
        ElseIf TypeOf sheet Is XSSFSheet Then
            Return GetAllPictureInfos(CType(sheet, XSSFSheet), minRow, maxRow, minCol, maxCol, onlyInternal)
        Else
            ' Any other ISheet implementation throws here instead of returning an empty list.
            Throw New Exception("未处理类型，没有为该类型添加：GetAllPicturesInfos()扩展方法！")
        End If

    End Function

End Class
End Namespace
