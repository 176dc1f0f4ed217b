''' <summary>
''' 参数基类
''' </summary>
Public Class ParamBase
#Region "私有变量"
    ''' <summary>
    ''' 标题
    ''' </summary>
    Private m_sTitle As String = ""

    ''' <summary>
    ''' 标签
    ''' </summary>
    Private m_sTabName As String = ""
    ''' <summary>
    ''' Form linked through Frm; Nothing until assigned.
    ''' </summary>
    Private m_frm As MyForm = Nothing

    ''' <summary>
    ''' 按钮ID
    ''' </summary>
    Private m_sRibbonBtn As String = ""

    ''' <summary>
    ''' Stays Nothing until CkCustomCond is set, so readers must handle a missing list.
    ''' </summary>
    Private m_customCond As List(Of CheckCond) = Nothing

    ''' <summary>
    ''' Defaults to a BakType.RngValue backup done in BackupOrder.After order unless changed through
    ''' BackType and BakOrder.
    ''' </summary>
    Private m_BackType As BakType = BakType.RngValue

    Private m_BackOrder As BackupOrder = BackupOrder.After

    ''' <summary>
    ''' 用于记录名称的变量
    ''' </summary>
    Private m_sBackName As String = ""
#End Region

    ''' <summary>
    ''' 关联MyForm 0928
    ''' </summary>
    Public Property Frm As MyForm
        Set(value As MyForm)
            m_frm = value
        End Set
        Get
            Return m_frm
        End Get
    End Property

    ''' <summary>
    ''' 按钮ID
    ''' </summary>
    Public Property RibbonBtnId As String
        Set(value As String)
            m_sRibbonBtn = value
        End Set
        Get
            Return m_sRibbonBtn
        End Get
    End Property

    ''' <summary>
    ''' 用户自定义条件
    ''' </summary>
    Public Property CkCustomCond As List(Of CheckCond)
        Set(value As List(Of CheckCond))
            m_customCond = value
        End Set
        Get
            Return m_customCond
        End Get
    End Property

    ''' <summary>
    ''' 备份类型
    ''' </summary>
    Public Property BackType As BakType
        Set(value As BakType)
            m_BackType = value
        End Set
        Get
            Return m_BackType
        End Get
    End Property

    ''' <summary>
    ''' 备份顺序
    ''' </summary>
    Public Property BakOrder As BackupOrder
        Set(value As BackupOrder)
            m_BackOrder = value
        End Set
        Get
            Return m_BackOrder
        End Get
    End Property

#Region "标题"
    ''' <summary>
    ''' 标题
    ''' </summary>
    Public Property Title As String
        Set(value As String)
            m_sTitle = value
        End Set
        Get
            Return m_sTitle
        End Get
    End Property

    ''' <summary>
    ''' 标签
    ''' </summary>
    Public Property TabName As String
        Set(value As String)
            m_sTabName = value
        End Set
        Get
            Return m_sTabName
        End Get
    End Property

    ''' <summary>
    ''' 备份值用于解决无反应问题
    ''' </summary>
    Public Property BackName() As String
        Get
            ' An empty name, or Nothing, which VB compares equal to "", falls back to Title and
            ' stores it, so the value sticks. With Title "Sum" the first read returns and keeps
            ' "Sum"; a later change of Title to "Avg" still reads "Sum" until BackName is set. If
            ' Title is empty too, the current value is returned unchanged.
            If (m_sBackName = "" AndAlso (Not String.IsNullOrEmpty(m_sTitle))) Then
                m_sBackName = m_sTitle
            End If
            Return m_sBackName
        End Get
        Set(value As String)
            m_sBackName = value
        End Set
    End Property
#End Region
End Class
