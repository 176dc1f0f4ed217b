Imports System.Drawing

' Stand-in for the DPI helpers of VelnoMex.Native: the screen's scale read from a screen Graphics.
Namespace VelnoMex.Native.DPI
    Public NotInheritable Class DPIHelper
        Private Sub New()
        End Sub

        ''' <summary>Horizontal scale of the screen against 96 dpi (1 at 100%).</summary>
        Public Shared ReadOnly Property ScaleX As Single
            Get
                Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                    Return g.DpiX / 96.0F
                End Using
            End Get
        End Property
    End Class
End Namespace

Namespace VelnoMex.Native
    Public NotInheritable Class DpiSetting
        Private Sub New()
        End Sub

        ''' <summary>The screen scale in percent: 100, 125, 150 ...</summary>
        Public Shared ReadOnly Property DPIMode As Integer
            Get
                Return CInt(Math.Round(DPI.DPIHelper.ScaleX * 100))
            End Get
        End Property
    End Class
End Namespace
