' Two plain data holders with public, default-initialized fields, where each PzItem keeps its own
' list of PzSplitItem entries.
Namespace VelnoMex.AuPzAlg
Public Class PzSplitItem
    Public targetIndex As Long = 0
    Public money As Double = 0
    Public oppyiName As String = ""
End Class

Public Class PzItem
    Public rowIndex As Long = 0
    Public yiName As String = ""
    Public direct As Boolean = False
    Public money As Double = 0
    Public curMoney As Double = 0
    ''' <summary>
    ''' Each PzItem creates its own empty list, so new items never share split entries.
    ''' </summary>
    Public splitList As New List(Of PzSplitItem)
    Public isInJieCol As Boolean = False
    Public isMoneyNegative As Boolean = False

End Class
End Namespace
