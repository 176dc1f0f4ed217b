''' <summary>
''' Plain data for one function entry with no checks of its own. Qc is held as text, not as a true
''' or false flag.
''' </summary>
Public Class FunModel

    'Id
    Public Property Id As Integer
    '名称
    Public Property Name As String
    '分组名称
    Public Property GroupName As String
    '位级
    Public Property PosLevel As Integer
    'IsVIPFunction
    Public Property IsVipFun As Boolean
    '评分
    Public Property Score As Double
    '按钮ID
    Public Property BtnId As String
    '对话框名称
    Public Property FormName As String
    '文章ID
    Public Property ArticleId As Integer
    '添加时间
    Public Property AddTime As Date
    '最后修改时间
    Public Property LastModTime As Date
    '开发者
    Public Property Developer As String
    '产品经理
    Public Property ProductManager As String
    '是否已完成QC
    Public Property Qc As String
    '备注
    Public Property Remark As String
End Class
