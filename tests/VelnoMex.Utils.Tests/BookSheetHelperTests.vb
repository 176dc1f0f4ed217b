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

        ' An existing sheet named "Data" makes "data" taken regardless of case, so the helper adds
        ' the "(1)" suffix.
        Assert.Equal("data(1)", WorkSheetHelper.GetNearlyValidWsName(wb, "data"))
        ' Brackets and the slash are dropped rather than replaced, so the rest of the name closes
        ' up.
        Assert.Equal("Plan", WorkSheetHelper.GetNearlyValidWsName(wb, "P[l]a/n"))
        ' The 33-character request cut to 31 would equal the existing sheet's name, so the base
        ' keeps 28 characters and "(1)" brings it back to 31.
        Assert.Equal(New String("x"c, 28) & "(1)", WorkSheetHelper.GetNearlyValidWsName(wb, longName & "yy"))
        Assert.Same(ws, WorkSheetHelper.GetWs(wb, "DATA"))
    End Sub

    <Fact>
    Public Sub OpenWorkbook_IsFoundByFullName_ThroughGlbXlApp()
        Dim app As New Excel.Application
        ' The full-name lookup reaches open workbooks through this shared application, so it must
        ' be set first.
        GLB.xlApp = app
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "utils-test-" & Guid.NewGuid().ToString("N") & ".xlsx")
        Dim wb = app.Workbooks.Add()
        wb.SaveAs(path)
        ' A second open workbook makes the lookup pick the saved one by path.
        app.Workbooks.Add()

        Assert.Same(wb, WorkBookHelper.GetTargetWbFullName(path))
        Assert.Null(WorkBookHelper.GetTargetWbFullName(path & ".other"))
    End Sub

    <Fact>
    Public Sub GridLimits_FollowTheWorkbookName_WhateverTheExtensionsCase()
        Dim app As New Excel.Application
        Dim dir = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "utils-test-" & Guid.NewGuid().ToString("N"))).FullName
        ' Each extension is tried in lower and upper case, and the expected limits are read from
        ' the saved workbook's own sheet.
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
            ' FORCE_NONE leaves the choice between a square and a rectangular symbol to the
            ' encoder.
            Dim bmp = QrCodeZXingNs.QrCoder.GenerateDataMatrix(t, 200, 200, ZXing.Datamatrix.Encoder.SymbolShapeHint.FORCE_NONE)
            Assert.Equal(t, QrCodeZXingNs.QrCoder.Decode(bmp))
        Next
    End Sub

    <Fact>
    Public Sub UploadedFilePart_IsNamedAsAFile_ForTheServersParser()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "utils-test-" & Guid.NewGuid().ToString("N") & ".pdb")
        IO.File.WriteAllText(path, "log")
        Dim served = ServeUploadOnce()
        Assert.Equal("ok", HttpUploadFile.HttpUploadFile(served.Url, path, "logs/a.pdb", "user", "pwd"))
        ' The name declared for the file part must end in the local file's name.
        Assert.Equal(IO.Path.GetFileName(path), IO.Path.GetFileName(served.FileName.Result))
        ' The file alone, as the add-in's message files are uploaded.
        served = ServeUploadOnce()
        Assert.Equal("ok", HttpUploadFile.HttpUploadFile(served.Url, path))
        Assert.Equal(IO.Path.GetFileName(path), IO.Path.GetFileName(served.FileName.Result))
    End Sub

    <Fact>
    Public Sub MergedXml_AddsANewTab_PastANodeThatFails()
        ' An id holding a quote breaks its XPath; the tab after it must still be merged.
        Dim merged = XmlHelper.MergedXml(New List(Of String) From {"<customUI><tabs><tab id=""a'b""/><tab id=""t2""/></tabs></customUI>"}, "<customUI><tabs><tab id=""t1""/></tabs></customUI>")
        ' The tab with the quoted id is dropped, t1 stays first, and t2 is appended after it; the
        ' writer emits empty elements as " />".
        Assert.Equal("<customUI><tabs><tab id=""t1"" /><tab id=""t2"" /></tabs></customUI>", merged)
    End Sub

    ''' <summary>Takes one multipart POST on a free loopback port and answers "ok"; gives the file name that the
    ''' part named file1 declares, read from its Content-Disposition as a server's parser reads it ("" without one).</summary>
    Private Shared Function ServeUploadOnce() As (Url As String, FileName As Threading.Tasks.Task(Of String))
        ' Binding to port 0 lets the system choose a free port, which is then released so
        ' HttpListener can take it.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim url = "http://127.0.0.1:" & DirectCast(probe.LocalEndpoint, Net.IPEndPoint).Port & "/"
        probe.Stop()
        Dim listener As New Net.HttpListener()
        listener.Prefixes.Add(url)
        listener.Start()
        ' The request is served on a pool thread, so the caller gets the URL at once and reads
        ' FileName after the upload returns.
        Dim named = Threading.Tasks.Task.Run(
            Function()
                Dim c = listener.GetContext()
                ' The boundary is taken after the last "=" of the Content-Type and prefixed with
                ' "--", as delimiters appear in the body.
                Dim boundary = "--" & c.Request.ContentType.Split("="c).Last()
                Dim body = New IO.StreamReader(c.Request.InputStream, Text.Encoding.UTF8).ReadToEnd()
                Dim ok = Text.Encoding.UTF8.GetBytes("ok")
                ' The reply is sent and closed before the body is parsed, so the upload call
                ' returns "ok" without waiting.
                c.Response.ContentLength64 = ok.Length
                c.Response.KeepAlive = False
                c.Response.OutputStream.Write(ok, 0, ok.Length)
                c.Response.Close()
                listener.Stop()
                For Each part In body.Split({boundary}, StringSplitOptions.None)
                    ' A part's headers are the lines before its first blank line.
                    For Each line In part.TrimStart().Split({vbCrLf & vbCrLf}, 2, StringSplitOptions.None)(0).Split({vbCrLf}, StringSplitOptions.None)
                        If Not line.StartsWith("Content-Disposition:", StringComparison.OrdinalIgnoreCase) Then Continue For
                        ' Substring(20) drops the 20 characters of "Content-Disposition:".
                        Dim disposition As New Net.Mime.ContentDisposition(line.Substring(20).Trim())
                        ' A file1 part without a filename parameter gives "".
                        If disposition.Parameters("name") = "file1" Then Return If(disposition.FileName, "")
                    Next
                Next
                ' A body with no part named file1 gives "".
                Return ""
            End Function)
        Return (url, named)
    End Function
End Class
