' Stand-in for NewMem.VipRegHelper, the outside licence check. No licence server can be had here,
' so it always refuses: not registered and not in the trial period.
Namespace NewMem
    Public NotInheritable Class VipRegHelper
        Private Sub New()
        End Sub

        Public Shared ReadOnly Property g_isReg As Boolean
            Get
                Return False
            End Get
        End Property

        Public Shared ReadOnly Property g_isInProbation As Boolean
            Get
                Return False
            End Get
        End Property
    End Class
End Namespace
