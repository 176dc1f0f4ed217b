Imports Microsoft.Office.Interop.Excel

Public Class Main

End Class
