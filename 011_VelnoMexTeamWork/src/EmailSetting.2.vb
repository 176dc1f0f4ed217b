' Declares one private shared string, "EmailTool", as EmailSetting's section name.
Imports VelnoMex.Utils
Imports VelnoMex.Constant


Public Class EmailSetting

    Private Shared m_RegSectionName As String = "EmailTool"

End Class
