' Gate run before a feature acts: it returns True only when a workbook is open, the active window
' is not in protected view and Excel is not editing a cell. The first failed test shows a tip and
' returns False.
Imports VelnoMex.Utils

''' <summary>
''' All App start check on here 
''' </summary>
Public Class CheckXlPre

    '''<summary>
    '''Check Range status before handle on some one Function
    '''</summary>
    Public Shared Function CheckIsAllowed() As Boolean

        Try

            If Not CheckUtil.HasWorkBook() Then
                CommHelper.MSGTT("No open workbook", MsgBoxStyle.OkOnly, "Tips")
                Return False
            End If

            If CheckUtil.IsActiveProtectedViewWindow() Then
                CommHelper.MSGTT("Active protected view window", MsgBoxStyle.OkOnly, "Tips")
                Return False
            End If

            If CheckUtil.IsEditing() Then
                CommHelper.MSGTT("Editing", MsgBoxStyle.OkOnly, "Tips")
                Return False
            End If
        Catch ex As Exception
            ' Any error during the checks is logged, shown in full and treated as not allowed.
            Log.Err("Check pre op err:" & ex.ToString)
            CommHelper.MSGTT("Check pre op err:" & ex.ToString, MsgBoxStyle.OkOnly, "Tips")
            Return False
        End Try

        Return True

    End Function

End Class
