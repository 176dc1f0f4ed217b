' Range-operation parameters on top of ParamBase: the range to read (SourceRng) and the range to
' write (WriteRng), plus a MultiAreaDatar holding the data. Flags cover reading, writing, formulas
' and visible cells only, alongside output formatting, a number format, and the title, default and
' prompt texts for an input dialog. Every property is a plain stored value; nothing here validates
' or touches the ranges.
Imports Microsoft.Office.Interop.Excel

Public Class ParamRng
    Inherits ParamBase

#Region "参数"

    ''' <summary>
    ''' Created per instance, so AreaOpear is not Nothing unless Nothing is assigned.
    ''' </summary>
    Private m_mAreaData As MultiAreaDatar = New MultiAreaDatar()


    Private m_SourceRng As Microsoft.Office.Interop.Excel.Range = Nothing

    Private m_WRng As Microsoft.Office.Interop.Excel.Range = Nothing

    ''' <summary>
    ''' Separate from ParamBase's private m_sTitle, so InputTitle and Title hold independent values.
    ''' The title and prompt start with non-empty texts while InputDefault starts empty.
    ''' </summary>
    Private m_sTitle As String = "公式输入"

    Private m_sDefault As String = ""

    Private m_sPrompt As String = "请输入公式"

#End Region

    ''' <summary>
    ''' 保存数据的读取数据
    ''' </summary>
    Public Property AreaOpear As MultiAreaDatar
        Set(value As MultiAreaDatar)
            m_mAreaData = value
        End Set
        Get
            Return m_mAreaData
        End Get
    End Property

    ''' <summary>
    ''' 读取数据的Rng
    ''' </summary>
    Public Property SourceRng As Microsoft.Office.Interop.Excel.Range
        Set(value As Microsoft.Office.Interop.Excel.Range)
            m_SourceRng = value
        End Set
        Get
            Return m_SourceRng
        End Get
    End Property

#Region "写入数据的Rng"
    ''' <summary>
    ''' 写入数据的Rng
    ''' </summary>
    Public Property WriteRng As Microsoft.Office.Interop.Excel.Range
        Set(value As Microsoft.Office.Interop.Excel.Range)
            m_WRng = value
        End Set
        Get
            Return m_WRng
        End Get
    End Property
#End Region

#Region "属性"
    ''' <summary>
    ''' 是否获取数据(True:获取数据，False:不获取数据)默认值:True
    ''' </summary>
    Public Property IsReadData As Boolean = True
    ''' <summary>
    ''' 是写入数据读列是写公式(False：写公式，True:读值) 默认:False
    ''' </summary>
    Public Property IsFormula As Boolean = False

    ''' <summary>
    ''' 是否仅检查可见单元格 默认 False
    ''' </summary>
    Public Property IsOnlyVisible As Boolean = False

    ''' <summary>
    ''' 是否写入数据
    ''' </summary>
    Public Property IsWriteData As Boolean = True

    Public Property IsSelectWRng As Boolean = False

    Public Property IsWriteFormula As Boolean = False

    ''' <summary>
    ''' 是否格式化输出区域[可选参数(默认:WriteRngFmt.None:不格式化输出单元格范围)]
    ''' </summary>
    Public Property FormatRng As WriteRngFmt = WriteRngFmt.None

    ''' <summary>
    ''' 单元格数据显示格式
    ''' </summary>
    Public Property NumFormat As String
#End Region

#Region "公式参数"
    ''' <summary>
    ''' 对话框
    ''' </summary>
    Public Property InputTitle As String
        Set(value As String)
            m_sTitle = value
        End Set
        Get
            Return m_sTitle
        End Get
    End Property

    ''' <summary>
    ''' 默认值
    ''' </summary>
    Public Property InputDefault As String
        Set(value As String)
            m_sDefault = value
        End Set
        Get
            Return m_sDefault
        End Get
    End Property

    ''' <summary>
    ''' 内容
    ''' </summary>
    Public Property InputPrompt As String
        Set(value As String)
            m_sPrompt = value
        End Set
        Get
            Return m_sPrompt
        End Get
    End Property
#End Region

End Class
