Imports Microsoft.Office.Interop
Imports VelnoMex.Utils

''' <summary>
''' 合并区域的风格，并集还是交集
''' </summary>
Public Enum MergeRangeStyle
    ''' <summary> 并集 </summary>
    Union
    ''' <summary> 交集 </summary>
    Intersect
End Enum
