Imports System.Windows.Forms

' Stand-in for NewMem.UserGoldPanel, the balance (财富值) panel of the outside billing service. No
' billing server can be had here: the balance is unpaid (0) unless a test's own call sets Balance.
Namespace NewMem
    Public Class UserGoldPanel
        Inherits UserControl

        Public Shared Property Balance As Double

        Private ReadOnly lblGold As New Label With {.AutoSize = True, .Dock = DockStyle.Fill}

        Public Sub New()
            Controls.Add(lblGold)
            RefreshGold()
        End Sub

        ''' <summary>Reads the balance of the signed-in user; False with err when nobody is signed in.</summary>
        Public Function DoGetGold(ByRef gold As Double, ByRef err As String) As Boolean
            If Not LoginHelper.isLocalLogin() Then
                err = "请先登录"
                Return False
            End If
            gold = Balance
            Return True
        End Function

        Public Sub RefreshGold()
            lblGold.Text = "财富值：" & If(LoginHelper.isLocalLogin(), Balance.ToString(), "未登录")
        End Sub
    End Class
End Namespace
