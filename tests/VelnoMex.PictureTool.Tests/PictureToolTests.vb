Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports VelnoMex.Constant
Imports VelnoMex.PictureTool
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>007's tools called past the licence gate (its callbacks stop there when unlicensed).</summary>
Public Class PictureToolTests
    Private Shared ReadOnly app As Excel.Application = Init()
    Private Shared ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "vmx-pic-" & Guid.NewGuid().ToString("N"))

    Private Shared Function Init() As Excel.Application
        GLB.xlApp = New Excel.Application
        Excel.AutomationAddIns.Attach(GLB.xlApp)
        VelnoMex.Component.UDF.InitUDFCom()
        Return GLB.xlApp
    End Function

    Private Shared Function NewSheet() As Excel.Worksheet
        Directory.CreateDirectory(dir)
        Return app.Workbooks.Add().Worksheets(1)
    End Function

    Private Shared Sub Run(f As Form)
        f.Show()
        f.Controls(0).Controls.OfType(Of Button).First(Function(b) b.Text = "确定").PerformClick()
    End Sub

    <Fact>
    Public Sub ImportPicturesByName_BesideTheirNames()
        Dim ws = NewSheet()
        Using bmp As New Bitmap(40, 30)
            bmp.Save(Path.Combine(dir, "cat.png"), Imaging.ImageFormat.Png)
        End Using
        ws.Range("A2:A3").Value = New Object(,) {{"cat"}, {"none"}}
        ws.Range("A2:A3").Select()
        Dim f As New PicImport_Form()
        f.txtFolder.Text = dir
        Run(f)
        Assert.Equal(1, ws.Shapes.Count)
        Assert.Equal(CDbl(ws.Range("B2").Left), CDbl(ws.Shapes.Item(1).Left), 3)
        Assert.Equal(CDbl(ws.Range("B2").Top), CDbl(ws.Shapes.Item(1).Top), 3)
    End Sub

    <Fact>
    Public Sub QrCodesGenerated_ThenDecodedFromTheSheet()
        Dim ws = NewSheet()
        ws.Range("A1").Value = "hello 007"
        ws.Range("A1").Select()
        Run(New QRGenList_Form())
        Assert.Equal(1, ws.Shapes.Count)
        ws.Range("D5").Select()
        Run(New QrDecodeMul_ZXing_Form())
        Dim found = ws.UsedRange.Cells.Cast(Of Excel.Range).Count(Function(c) CStr(c.Value) = "hello 007")
        Assert.Equal(2, found)
    End Sub

    <Fact>
    Public Sub BarcodeKinds_RoundTrip()
        Dim f As New QrCodeMul_ZXing_Form()
        f.cboType.SelectedIndex = 1
        Using bmp = f.Generate("ABC-123")
            Assert.Equal("ABC-123", QrCodeZXingNs.QrCoder.Decode(bmp))
        End Using
    End Sub

    <Fact>
    Public Sub RoseChart_DrawnFromTheSelection()
        Dim ws = NewSheet()
        ws.Range("A1:C4").Value = New Object(,) {{"", "s1", "s2"}, {"a", 1, 2}, {"b", 3, 4}, {"c", 5, 6}}
        ws.Range("A1:C4").Select()
        Dim charts = GetType(Main).Assembly.GetType("VelnoMex.PictureTool.UdfCharts", True)
        charts.GetMethod("SingleRose").Invoke(Nothing, {1})
        charts.GetMethod("MultilayerRose").Invoke(Nothing, Nothing)
        Assert.Equal(2, ws.Shapes.Cast(Of Excel.Shape).Count(Function(s) s.Chart IsNot Nothing))
    End Sub

    <Fact>
    Public Sub LongChineseTextQr_CarriesAShortLinkThatGivesTheTextBack()
        Dim srv As New QRLinkServer.Server("http://127.0.0.1:5093/")
        srv.Start()
        Try
            QRCodeApiClientvb.BaseUrl = "http://127.0.0.1:5093"
            Dim text = "这是一段超过二十个字的中文内容，用来生成二维码的短链接测试文字。"
            Dim ws = NewSheet()
            ws.Range("B2").Select()
            Dim f As New QRGenOne_Form()
            f.txtText.Text = text
            Run(f)
            ws.Range("A1").Select()
            Run(New QrDecodeMul_ZXing_Form())
            Dim url = ws.UsedRange.Cells.Cast(Of Excel.Range).Select(Function(c) CStr(c.Value)).First(Function(v) v IsNot Nothing AndAlso v.StartsWith("http"))
            Assert.Equal(text, QRCodeApiClientvb.GetResponseString(url))
        Finally
            srv.Stop()
        End Try
    End Sub
    <Fact>
    Public Sub SheetPictures_ListedExportedResizedDeleted()
        Dim ws = NewSheet()
        Using bmp As New Bitmap(40, 30)
            bmp.Save(Path.Combine(dir, "dog.png"), Imaging.ImageFormat.Png)
        End Using
        ws.Range("A1").Value = "dog"
        ws.Range("A1").Select()
        Dim imp As New PicImport_Form()
        imp.txtFolder.Text = dir
        Run(imp)
        ws.Range("D1").Select()
        Run(New PictureInfo_Form())
        Assert.Equal("dog.png", CStr(ws.Range("D2").Value))
        Assert.Equal("B1", CStr(ws.Range("E2").Value))
        Dim outDir = Path.Combine(dir, "out")
        Dim ex As New PicExport_Form()
        ex.txtFolder.Text = outDir
        Run(ex)
        Assert.True(File.Exists(Path.Combine(outDir, "dog.png")))
        ws.Range("A1:C3").Select()
        Dim sz As New PicSize_Form()
        sz.txtW.Text = "60" : sz.txtH.Text = "20"
        Run(sz)
        Assert.Equal(60.0, CDbl(ws.Shapes.Item(1).Width), 3)
        ws.Range("A1:C3").Select()
        Run(New PicDel_Form())
        Assert.Equal(0, ws.Shapes.Count)
    End Sub
End Class
