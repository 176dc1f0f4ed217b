' Stand-in for the vendor licensing library SoftRegAPIVI, which cannot be had here. It stands for a
' licence server and so always refuses: nothing is registered, there is no trial, and the
' registration window only shows the product's texts.
Namespace SoftRegAPIVI
    Public Class SoftRegHelper
        Public Shared g_isReg As Boolean = False
        Public Shared g_isInProbation As Boolean = False

        Public Shared Sub InitCheckReg(ByVal product As String, ByVal key1 As String, ByVal key2 As String, ByVal trialDays As Integer, ByVal key3 As String)
            g_isReg = False
            g_isInProbation = False
        End Sub

        Public Shared Function GetSoftRegDetailInfo() As String
            Return "未注册"
        End Function
    End Class

    Public Class VipRegHelper
        Public Shared g_isReg As Boolean = False

        Public Shared Sub InitCheckReg(ByVal key As String)
            g_isReg = False
        End Sub
    End Class

    ''' <summary>Registration window: product name, purchase and activation links, two notes.</summary>
    Public Class SoftReg_Form
        Inherits Form

        Public Sub New(ByVal product As String, ByVal buyUrl As String, ByVal activateUrl As String, ByVal note1 As String, ByVal note2 As String)
            Text = product
            Width = 420
            Height = 220
            Dim lbl As New Label With {.Dock = DockStyle.Fill, .Text = "未注册" & vbCrLf & note1 & vbCrLf & buyUrl & vbCrLf & activateUrl}
            Controls.Add(lbl)
        End Sub
    End Class
End Namespace
