Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

' The NPOI-backed workbook behaviour the suite's jobs rest on: block values, formulas with add-in functions, files.
Public Class WorkbookTests
    <Fact>
    Public Sub BlockWrittenThroughValueIsReadBackAndSurvivesSaveAs()
        Dim app As New Excel.Application
        Dim wb = app.Workbooks.Add()
        Dim ws As Excel.Worksheet = wb.Worksheets(1)
        Dim data(,) As Object = {{"Name", 1.5}, {"x", True}}
        ws.Range("B2").Resize(2, 2).Value = data
        Dim back As Object(,) = ws.Range("B2:C3").Value
        Assert.Equal(1, back.GetLowerBound(0))
        Assert.Equal("Name", back(1, 1))
        Assert.Equal(1.5, back(1, 2))
        Assert.Equal(True, back(2, 2))
        Assert.Equal("$B$2:$C$3", ws.UsedRange.Address)

        For Each ext In {".xlsx", ".xls"}
            Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "office-test" & ext)
            wb.SaveAs(path)
            Dim again = app.Workbooks.Open(path)
            Assert.Equal(1.5, again.Worksheets(1).Range("C2").Value)
            again.Close(False)
        Next
    End Sub

    <Fact>
    Public Sub FormulasEvaluateIncludingRegisteredFunctions()
        Excel.UdfRegistry.Register("FF.Twice", Function(caller, args) CDbl(DirectCast(args(0), Excel.Range).Value) * 2)
        Dim app As New Excel.Application
        Dim ws As Excel.Worksheet = app.Workbooks.Add().Worksheets(1)
        ws.Range("A1:A3").Value = New Object(,) {{1}, {2}, {3}}
        ws.Range("B1").Formula = "=SUM(A1:A3)"
        ws.Range("B2").Formula = "=FF.Twice(A3)"
        Assert.Equal(6.0, ws.Range("B1").Value)
        Assert.Equal(6.0, ws.Range("B2").Value)
        ws.Range("A3").Value = 10
        Assert.Equal(13.0, ws.Range("B1").Value)
        Assert.Equal("=SUM(A1:A3)", ws.Range("B1").Formula)
        Assert.Equal(13.0, app.WorksheetFunction.Sum(ws.Range("A1:A3")))
    End Sub
End Class
