Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

' The workbook and sheet look-ups the tools rest on, against the stand-in Excel.
Public Class BookSheetHelperTests
    <Fact>
    Public Sub NewSheetName_IsCleaned_Shortened_AndMadeFree()
        Dim app As New Excel.Application
        Dim wb = app.Workbooks.Add()
        Dim ws As Excel.Worksheet = wb.Worksheets(1)
        ws.Name = "Data"
        Dim longName As String = New String("x"c, 31)
        wb.Worksheets.Add().Name = longName

        Assert.Equal("data(1)", WorkSheetHelper.GetNearlyValidWsName(wb, "data"))
        Assert.Equal("Plan", WorkSheetHelper.GetNearlyValidWsName(wb, "P[l]a/n"))
        Assert.Equal(New String("x"c, 28) & "(1)", WorkSheetHelper.GetNearlyValidWsName(wb, longName & "yy"))
        Assert.Same(ws, WorkSheetHelper.GetWs(wb, "DATA"))
    End Sub

    <Fact>
    Public Sub OpenWorkbook_IsFoundByFullName_ThroughGlbXlApp()
        Dim app As New Excel.Application
        GLB.xlApp = app
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "utils-test-" & Guid.NewGuid().ToString("N") & ".xlsx")
        Dim wb = app.Workbooks.Add()
        wb.SaveAs(path)
        app.Workbooks.Add()

        Assert.Same(wb, WorkBookHelper.GetTargetWbFullName(path))
        Assert.Null(WorkBookHelper.GetTargetWbFullName(path & ".other"))
    End Sub

    <Fact>
    Public Sub GridLimits_FollowTheWorkbookName_WhateverTheExtensionsCase()
        Dim app As New Excel.Application
        Dim dir = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "utils-test-" & Guid.NewGuid().ToString("N"))).FullName
        For Each name In {"book.xls", "BOOK.XLS", "book.xlsx", "BOOK.XLSX"}
            Dim wb = app.Workbooks.Add()
            wb.SaveAs(IO.Path.Combine(dir, name))
            Dim ws As Excel.Worksheet = wb.Worksheets(1)
            Assert.Equal(ws.Rows.Count, WorkBookHelper.GetMaxRows(wb.Name))
            Assert.Equal(ws.Columns.Count, WorkBookHelper.GetMaxCols(wb.Name))
        Next
    End Sub

    <Fact>
    Public Sub DataMatrixOfChineseAndLatinTextReadsBack()
        For Each t In {"中文测试", "café"}
            Dim bmp = QrCodeZXingNs.QrCoder.GenerateDataMatrix(t, 200, 200, ZXing.Datamatrix.Encoder.SymbolShapeHint.FORCE_NONE)
            Assert.Equal(t, QrCodeZXingNs.QrCoder.Decode(bmp))
        Next
    End Sub
End Class
