' Enumerations for spreadsheet range work: split direction, how conditions combine, kinds of cells
' and a side position.
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

''' <summary>
''' 区域分隔符方向。By行指上下切分；By列指左右切分
''' </summary>
''' <remarks></remarks>
Public Enum RngSplitType
    ''' <summary>
    ''' None means no split direction is chosen.
    ''' </summary>
    None
    ByRow   ' 按行分隔：纵向从上到下分隔
    ByCol   ' 按列分隔：横向从左到右分隔
End Enum

''' <summary>
''' 复合条件类型。
''' </summary>
''' <remarks></remarks>
Public Enum CondType
    AndCond
    OrCond
End Enum

''' <summary>
''' 单元格类型
''' </summary>
Public Enum CellType
    None
    BlankCell
    VisibleCell
    HiddenCell
    CommentCell
    Constant
    Constant_Error
    Constant_Logic
    Constant_Number
    Constant_Text
    Formula
    Formula_Error
    Formula_Logic
    Formula_Number
    Formula_Text
    [Default]
End Enum


''' <summary>
''' One of the four sides, or None for no side.
''' </summary>
Public Enum TailPosition
    None
    Left
    Right
    Top
    Bottom
End Enum
