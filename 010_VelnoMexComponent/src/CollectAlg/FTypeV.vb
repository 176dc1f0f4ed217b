Namespace CollectAlg
''' <summary>
''' 字段计算方式（FieldSelct 列表里显示的文字，FieldObj.ftype 存的就是它）
''' </summary>
Public Class FTypeV
    ''' <summary>
    ''' The six values are distinct strings, so a stored ftype names exactly one method; keep them
    ''' distinct when editing.
    ''' </summary>
    Public Const sum As String = "求和"
    Public Const concat As String = "连接"
    Public Const concat_set As String = "去重连接"
    Public Const summary As String = "重复统计"
    Public Const summary_unit As String = "首选"
    Public Const count As String = "计数"
End Class
End Namespace
