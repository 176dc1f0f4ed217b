''' <summary>
''' 这个用于标识粘贴图片的目标大小
''' </summary>
''' <remarks></remarks>
Public Enum ExcelPictureSizeType
    ''' <summary>
    ''' 按照电脑内的图片大小显示
    ''' </summary>
    ''' <remarks></remarks>
    FileSize
    ''' <summary>
    ''' 按照缩放比例，强制在电脑内的大小显示
    ''' </summary>
    ''' <remarks></remarks>
    CellSize
    CellHeight
    ''' <summary>
    ''' 按照像素固定宽度和高度
    ''' </summary>
    ''' <remarks></remarks>
    FixedSize
    ''' <summary>
    ''' Members take implicit values by position, so reordering changes the numbers, e.g. CellWidth
    ''' is 4.
    ''' </summary>
    CellWidth
End Enum
