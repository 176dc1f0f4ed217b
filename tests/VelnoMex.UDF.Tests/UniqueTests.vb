Imports Microsoft.Office.Interop.Excel
Imports Xunit

''' <summary>GetUnique on a workbook of the Excel stand-in: a block, and a single cell.</summary>
Public Class UniqueTests
    <Fact>
    Public Sub Unique_OfBlockAndOfOneCell()
        Dim app As New ApplicationClass()
        Dim udf As New VelnoMex.UDF()
        udf.OnConnection(app, Extensibility.ext_ConnectMode.ext_cm_AfterStartup, Nothing, New Object() {})
        Dim ws = CType(app.Workbooks.Add().Worksheets(1), Worksheet)
        ws.Range("A1:A4").Value = New Object(,) {{"a"}, {"b"}, {"a"}, {"c"}}
        Dim r = udf.GetUnique(ws.Range("A1:A4"))
        Assert.Equal(New Object() {"a", "b", "c"}, New Object() {r(0, 0), r(1, 0), r(2, 0)})
        ' One cell comes back from ExcelHelper.ReadRange as data(1, 1).
        Assert.Equal("a", udf.GetUnique(ws.Range("A1"))(0, 0))
    End Sub
End Class
