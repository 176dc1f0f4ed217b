Imports System.Collections

Public Class listViewItemComparer
    Implements IComparer
    Sub New()
        dic = New Generic.Dictionary(Of String, Int16)
    End Sub
    Property dic As Generic.Dictionary(Of String, Int16)
    ''' <summary>
    ''' Texts missing from dic rank as zero.
    ''' </summary>
    Private Function converet(ByVal key As String) As Int16
        If dic.ContainsKey(key) Then
            Return dic.Item(key)
        Else
            Return 0
        End If
    End Function
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Int32 Implements IComparer.Compare
        ' y minus x puts higher priorities first; both are widened to Int32 so the difference always fits.
        Return CInt(converet(y.Text)) - CInt(converet(x.Text))
    End Function
End Class
