' Declares an abstract contract that maps a report row and column to a cell address, a file path
' and a ReportCellInfo. Also declares the plain holder for a cell's file, sheet and address, whose
' fields default to empty strings.
Namespace VelnoMex.Utils

''' <summary>
''' 报表区域取数相关抽象类，使用时继承自此抽象类并实现方法
''' </summary>
Public MustInherit Class ReportAreaDatar
    Public MustOverride Function GetReportWsCellAddress(rowIndex As Integer, colIndex As Integer) As String
    Public MustOverride Function GetReportFilePath() As String
    ''' <summary>
    ''' 获取报表CellInfo的实例
    ''' </summary>
    Public MustOverride Function GetReportCellInfo(rowIndex As Integer, colIndex As Integer) As ReportCellInfo
End Class

''' <summary>
''' 用于在字典中存储键值对(坐标-相应的实体)
''' </summary>
Public Class ReportCellInfo
    Public FilePath As String = ""
    Public WsName As String = ""
    Public CellAddress As String = ""
End Class

End Namespace
