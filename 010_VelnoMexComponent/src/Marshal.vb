''' <summary>
''' COM 对象释放：只释放真正的 COM 对象（宿主给出的对象不一定是 COM 对象）
''' </summary>
Friend NotInheritable Class Marshal
    Public Shared Function ReleaseComObject(o As Object) As Integer
        If o Is Nothing OrElse Not Runtime.InteropServices.Marshal.IsComObject(o) Then Return 0
        Return Runtime.InteropServices.Marshal.ReleaseComObject(o)
    End Function
End Class
