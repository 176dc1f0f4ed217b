Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

''' <summary>
''' Maps 1-based row and column positions inside a report area to a workbook path, a sheet name and
''' a cell address. The path is fetched on its own.
''' </summary>
Public MustInherit Class ReportAreaDatar
    ''' <summary>
    ''' 获得报表单元格地址
    ''' </summary>
    ''' <param name="rowIndex">行号，从1开始计数</param>
    ''' <param name="colIndex">列号，从1开始计数</param>
    ''' <returns>返回 工作表名!单元格地址（如Sheet1$B5），文件路径因为要动态计算，所以不包含在内</returns>
    ''' <remarks></remarks>
    Public MustOverride Function GetReportWsCellAddress(ByVal rowIndex As Integer, ByVal colIndex As Integer) As String
    ''' <summary>
    ''' 获得报表文件路径
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>文件路径因为要动态计算，所以需要安排文件路径单独获取，不包含在 GetReportCellInfo 函数中</remarks>
    Public MustOverride Function GetReportFilePath() As String
    ''' <summary>
    ''' 获得报表单元格信息
    ''' </summary>
    ''' <param name="rowIndex">行号，从1开始计数</param>
    ''' <param name="colIndex">列号，从1开始计数</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public MustOverride Function GetReportCellInfo(ByVal rowIndex As Integer, ByVal colIndex As Integer) As ReportCellInfo
End Class

''' <summary>
''' Fields start as empty strings, so an unfilled result gives "" rather than Nothing.
''' </summary>
Public Class ReportCellInfo
    Public FilePath As String = ""
    Public WsName As String = ""
    Public CellAddress As String = ""
End Class
