Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop.Excel

''' <summary>
''' Underlying values follow declaration order, so FixedSize is 3 and CellWidth is 4.
''' </summary>
Public Enum ExcelPictureSizeType
    FileSize
    CellSize
    CellHeight
    FixedSize
    CellWidth
End Enum
