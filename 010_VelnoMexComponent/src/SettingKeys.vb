''' <summary>
''' AppSettings.json 里的分类名（AppSettingHelper 的第三段键）
''' </summary>
Public Class CatelogType
    Public Const UserType As String = "UserType"
End Class

''' <summary>
''' 报表设置在 AppSettings.json 里的键
''' </summary>
Public Class APPSETTING_CONST
    Public Const Sys As String = "Sys"
    Public Const IsReport As String = "IsReport"
    Public Const IsOnlyFormReport As String = "IsOnlyFormReport"
End Class

''' <summary>
''' 图片插入位置（左上角与宽高，单位磅）
''' </summary>
Public Structure PicPosStruct
    Public Left As Double
    Public Top As Double
    Public Width As Double
    Public Height As Double
End Structure

''' <summary>
''' 按系统 DPI 缩放窗体
''' </summary>
Public Class ScaleHelper
    Public Sub ScaleForm(frm As Form)
        Dim factor As Single = DpiSetting.DPIMode / 100.0F
        If factor > 0 AndAlso factor <> 1.0F Then frm.Scale(New SizeF(factor, factor))
    End Sub
End Class
