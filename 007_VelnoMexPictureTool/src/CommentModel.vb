''' <summary>
''' 批注模型
''' </summary>
''' <remarks></remarks>
Public Class CommentModel
    ''' <summary>
    ''' 图片数据
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ImgData As Byte()
    ''' <summary>
    ''' 行号
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Row As Integer
    ''' <summary>
    ''' 列号
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Col As Integer
    ''' <summary>
    ''' 内容/备注
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Note As String

    ''' <summary>
    ''' 单元格内容
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CellValue As String
    ''' <summary>
    ''' 工作表
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property WsName As String

    ''' <summary>
    ''' Row and Col are 1-based, because the Aspose callers add 1 to the zero-based index. value is
    ''' the commented cell's string value and wsName the sheet it came from.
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
