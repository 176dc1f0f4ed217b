Namespace VelnoMex
    ''' <summary>
    ''' Captions and the version text that the add-in's settings window shows.
    ''' </summary>
    Public Module Utility
        Public Const gc_InfoCaption As String = "提示"
        Public Const gc_inputBoxTitle As String = "选择区域"
        Public Const gc_inputBoxMessage As String = "请选择单元格"

        ''' <summary>The add-in's version, as the about page shows it.</summary>
        Public Function getVersionInfo() As String
            Return "版本：" & GetType(Utility).Assembly.GetName().Version.ToString()
        End Function
    End Module
End Namespace
