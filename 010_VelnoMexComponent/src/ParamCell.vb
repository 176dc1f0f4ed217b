''' <summary>
''' Cell-level parameters on top of ParamRng. They add a starting row and column, flags to skip
''' blank, error, spill or date cells, a hit flag, and IsContinue, which starts True and is set by
''' code handling the cells.
''' </summary>
Public Class ParamCell
    Inherits ParamRng

#Region "参数"
    Private m_bCont As Boolean = True
#End Region

#Region "获取或者设置指定行列的数据"
    ''' <summary>
    ''' 行号,操作范围需要从工作表指定行列开始
    ''' </summary>
    Public Property Row As Long = 0

    ''' <summary>
    ''' 列号
    ''' </summary>
    Public Property Col As Long = 0
#End Region

#Region "属性"

    Public Property IsSkipBlank As Boolean = True

    Public Property IsSkipError As Boolean = True

    Public Property IsSkipSpill As Boolean = False

    Public Property IsHit As Boolean = True
#End Region

#Region "返回参数"
    ''' <summary>
    ''' 是否继续
    ''' </summary>
    Public Property IsContinue As Boolean
        Set(value As Boolean)
            m_bCont = value
        End Set
        Get
            Return m_bCont
        End Get
    End Property
#End Region
    Public Property IsSkipDate As Boolean = False
End Class
