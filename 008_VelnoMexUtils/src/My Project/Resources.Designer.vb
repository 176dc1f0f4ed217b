Namespace My.Resources
    ''' <summary>
    ''' 008's own strings (Resources.resx): SQLDBHelper's result texts and the SQL Server catalogue queries it runs.
    ''' </summary>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("VelnoMex.Utils.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property
    End Module
End Namespace
