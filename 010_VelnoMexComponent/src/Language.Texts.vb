' The texts that 002's forms read through Language (their resource file is not in the repo): each key's
' text is the key itself, read as words.
Partial Public Class Language

    Public Enum GetString_En
        Backup_OK_Remove
        ColDelete_CheckValid_Msg
        ColDelete_Checked_Msg
        CompSearch_InvalidRng_Msg
        CompSearch_SelectRng_Msg
        CompSearch_ValueErr_Msg
        Log_ErrInfo_Suf
        SameDel_Form_DelAll
        Tooltip_Remind_CN
    End Enum

    Public Shared Function GetString(key As GetString_En) As String
        Return key.ToString().Replace("_", " ")
    End Function

    ''' <summary>Title of the cell-map task pane.</summary>
    Public Shared Function CellMapTitle() As String
        Return "Cell map"
    End Function

    ''' <summary>Message when the task pane cannot be shown; {调用Taskpane出错} takes the error.</summary>
    Public Shared Function SheetRes() As String
        Return "调用Taskpane出错: {调用Taskpane出错}"
    End Function
End Class
