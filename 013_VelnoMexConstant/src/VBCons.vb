''' <summary>
''' 文本常量
''' </summary>
Public Module VBCons
    ''' <summary>
    ''' 快捷键文字里各键之间的连接符，如 Ctrl+Shift+A
    ''' </summary>
    Public Const HotKeySeparator As String = "+"
End Module
