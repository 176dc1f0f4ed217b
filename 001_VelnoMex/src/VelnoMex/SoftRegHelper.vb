' Decides whether tools may be used from SoftRegAPIVI registration flags, and opens that library's
' registration form.
Imports SoftRegAPIVI

Namespace VelnoMex
Public Class SoftRegHelper
    Public Shared Function isToolsPermitAvaible() As Boolean
        If Not SoftRegAPIVI.VipRegHelper.g_isReg Then
            ' Returns False only when all three flags are False; any one of VIP registration,
            ' standard registration or probation grants access.
            If Not SoftRegAPIVI.SoftRegHelper.g_isReg And Not SoftRegAPIVI.SoftRegHelper.g_isInProbation Then
                Return False
            End If
        End If
        Return True
    End Function

    Public Shared Sub ShowRegDlg()
        ' All constructor arguments are fixed literals.
        Dim dlg As SoftReg_Form = New SoftReg_Form("七玩 self Audit 1.0.18", "https://ssl.zmate.cnhttp://www.zmate.cn/product/confirm?product_id=5&productid=3801&pay_channel=2&taskid=24029427", "http://www.zmate.cn/useraccount/activation/jiaowu.html", "高校：正在参加教育部风采大赛的长沙师范学院数计学院刘蒋、李守帅等组成的队伍", "高校：正在参加教育部风采大赛的长沙师范学院数计学院刘蒋、李守帅等组成的队伍")
        dlg.Show()
    End Sub
End Class
End Namespace
