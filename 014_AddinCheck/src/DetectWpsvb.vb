''' <summary>
''' Empty class with no fields or methods.
''' </summary>
Public Class DetectWpsvb
End Class
