''' <summary>
''' Holds a block-count limit and shared message texts that name conditions found when checking a
''' workbook or selection. The conditions include protection, pivot tables, partial array or spill
''' ranges, merged cells, several sheets, formulas and blank cells.
''' </summary>
Public Class CheckConst
    ''' <summary>
    ''' As a Const, the value is compiled into any code that reads it.
    ''' </summary>
    Public Const LimitAreaBlockCount As Integer = 7000

    Public Shared BookProtected As String = "工作簿含有保护"
    Public Shared SheetProtected As String = "工作表含有保护"
    Public Shared RangeProtected As String = "存在保护范围"
    Public Shared MoreOneHundredMillion As String = "行列数超过1亿范围"
    ''' <summary>
    ''' Concatenated once at type initialization from the constant. These messages are plain Shared
    ''' fields, so any code can reassign them.
    ''' </summary>
    Public Shared MoreLimitAreaBlocks As String = "非连续区域超过" & LimitAreaBlockCount & "个"
    Public Shared HasPivotTable As String = "存在数据透视表"
    Public Shared HasPartArrayFormula As String = "存在部分数组范围"
    Public Shared HasPartSpillFormula As String = "存在部分动态数组范围"
    Public Shared HasMergeCells As String = "存在合并单元格"
    Public Shared MultiSheets As String = "多个工作表"
    Public Shared HasFormula As String = "存在公式"
    Public Shared MoreOneRows As String = "行数大于1"
    Public Shared MoreOneCols As String = "列数大于1"
    Public Shared MoreAreas As String = "非连区域"
    Public Shared HasDataTable As String = "存在数据表"
    Public Shared IsBlank As String = "单元格为空"
    Public Shared Exception As String = "发生异常"

End Class
