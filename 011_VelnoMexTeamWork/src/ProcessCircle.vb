''' <summary>
''' Busy mark laid over the cloud list while its folders are read.
''' </summary>
Public Class ProcessCircle
    Inherits Label

    Public Sub New()
        Text = "..."
        TextAlign = ContentAlignment.MiddleCenter
        BackColor = Color.White
    End Sub
End Class
