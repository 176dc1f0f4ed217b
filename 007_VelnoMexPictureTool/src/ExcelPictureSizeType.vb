Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop.Excel

''' <summary>
''' 图片调整得方式
''' Underlying values follow declaration order, so FixedSize is 3 and CellWidth is 4.
''' </summary>
Public Enum ExcelPictureSizeType
    FileSize = 0    '图片大小
    CellSize = 1    '单元格大小
    CellHeight = 2  '单元高度
    FixedSize = 3   '固定大小
    CellWidth = 4   '单元宽度
End Enum
