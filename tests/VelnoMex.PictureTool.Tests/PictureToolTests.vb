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
    ''' <summary>
    ''' Every test in the class drives this one Excel application, created on first use. The
    ''' assembly-wide CollectionBehavior turns off parallel runs, so tests take turns with it and
    ''' with the clipboard.
    ''' </summary>
    Private Shared ReadOnly app As Excel.Application = Init()
    ''' <summary>
    ''' Pictures and outputs from every test go into one temp folder, named with a fresh GUID for
    ''' each run. Files left by an earlier run cannot match the names the tests look for.
    ''' </summary>
    Private Shared ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "vmx-pic-" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' Sets GLB.xlApp before anything else, so code under test that reads GLB.xlApp gets this same
    ''' instance. The automation add-ins and the UDF COM setup are in place before the first form
    ''' runs.
    ''' </summary>
    Private Shared Function Init() As Excel.Application
        GLB.xlApp = New Excel.Application
        Excel.AutomationAddIns.Attach(GLB.xlApp)
        VelnoMex.Component.UDF.InitUDFCom()
        Return GLB.xlApp
    End Function

    ''' <summary>
    ''' CreateDirectory does nothing if the folder exists, so every test can call this first.
    ''' Workbooks.Add makes the new book active, so forms that act on the active sheet or selection
    ''' act on the sheet returned here.
    ''' </summary>
    Private Shared Function NewSheet() As Excel.Worksheet
        Directory.CreateDirectory(dir)
        Return app.Workbooks.Add().Worksheets(1)
    End Function

    ''' <summary>
    ''' Show runs the form's Load code before the click. The OK button is looked for only among the
    ''' children of the form's first control, and First throws if no button there has the text "确定",
    ''' which fails the test at once.
    ''' </summary>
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
        ' Only "cat" has a file in the folder, so "none" tests a name with no picture: it must be
        ' skipped, not turned into a shape.
        ws.Range("A2:A3").Value = New Object(,) {{"cat"}, {"none"}}
        ws.Range("A2:A3").Select()
        Dim f As New PicImport_Form()
        f.txtFolder.Text = dir
        Run(f)
        Assert.Equal(1, ws.Shapes.Count)
        ' The precision argument compares the positions rounded to 3 decimals. The picture's
        ' top-left must sit on B2, the cell right of its name in A2.
        Assert.Equal(CDbl(ws.Range("B2").Left), CDbl(ws.Shapes.Item(1).Left), 3)
        Assert.Equal(CDbl(ws.Range("B2").Top), CDbl(ws.Shapes.Item(1).Top), 3)
    End Sub

    <Fact>
    Public Sub QrAndBarcode_DecodedBesideEachPicture()
        Dim ws = NewSheet()
        ws.Range("D5").Value = "hello 007"
        ws.Range("D5").Select()
        ' The list generator runs with D5 selected. Going by the existing anchor comment, its
        ' picture goes to E5:F6, the block right of the text.
        Run(New QRGenList_Form())
        ws.Range("D9").Value = "ABC-123"
        ws.Range("D9").Select()
        Dim f As New QrCodeMul_ZXing_Form()
        ' Index 1 picks the second symbology in the list. The test name says that is a barcode,
        ' decoded below as "ABC-123".
        f.cboType.SelectedIndex = 1
        Run(f)
        ' Decoding runs with D9 still selected. Going by the asserts, each decoded text is written
        ' one column right of its picture's anchor block, on the block's lower row: G6 for E5:F6,
        ' and G10 for E9:F10.
        Run(New QrDecodeMul_ZXing_Form())
        ' Anchored E5:F6 and E9:F10.
        Assert.Equal("hello 007", ws.Range("G6").Value)
        Assert.Equal("ABC-123", ws.Range("G10").Value)
        ' A Data Matrix of Chinese text reads back whole.
        Using dm = QrCodeZXingNs.QrCoder.GenerateDataMatrix("中文 café", 200, 200, ZXing.Datamatrix.Encoder.SymbolShapeHint.FORCE_NONE)
            Assert.Equal("中文 café", QrCodeZXingNs.QrCoder.Decode(dm))
        End Using
    End Sub

    <Fact>
    Public Sub RoseChart_DrawnFromTheSelection()
        Dim ws = NewSheet()
        ' The first row holds two series names with an empty corner cell, and the first column
        ' holds three categories, so the selection is a 3-by-2 data block with its headers.
        ws.Range("A1:C4").Value = New Object(,) {{"", "s1", "s2"}, {"a", 1, 2}, {"b", 3, 4}, {"c", 5, 6}}
        ws.Range("A1:C4").Select()
        ' The chart class is found by name, and throwOnError True makes a missing type fail here.
        ' Both methods are Shared, so Invoke gets Nothing as its target.
        Dim charts = GetType(Main).Assembly.GetType("VelnoMex.PictureTool.UdfCharts", True)
        charts.GetMethod("SingleRose").Invoke(Nothing, {1})
        charts.GetMethod("MultilayerRose").Invoke(Nothing, Nothing)
        ' Only shapes with a chart are counted, so each of the two calls must add exactly one
        ' chart.
        Assert.Equal(2, ws.Shapes.Cast(Of Excel.Shape).Count(Function(s) s.Chart IsNot Nothing))
    End Sub

    <Fact>
    Public Sub LongChineseTextQr_CarriesAShortLinkThatGivesTheTextBack()
        ' The local link server listens on port 5093. BaseUrl below must point to the same host
        ' and port, without the trailing slash the listener prefix needs.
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
            ' A1 is selected before decoding. The URL is then found by scanning the whole used
            ' range for the first value that starts with "http", not at a fixed cell.
            ws.Range("A1").Select()
            Run(New QrDecodeMul_ZXing_Form())
            Dim url = ws.UsedRange.Cells.Cast(Of Excel.Range).Select(Function(c) CStr(c.Value)).First(Function(v) v IsNot Nothing AndAlso v.StartsWith("http"))
            ' Fetching the decoded short link must give back the full original text, so the round
            ' trip goes through the server.
            Assert.Equal(text, QRCodeApiClientvb.GetResponseString(url))
        Finally
            ' The server is stopped even when an assert fails, so port 5093 is free for later
            ' tests.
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
        ' dog.png is imported beside its name in A1. The assert on E2 below shows it lands at B1.
        Run(imp)
        ' Two solid-colour pictures with GUID file names are added at D5 and D9, giving three
        ' pictures on the sheet.
        AddPic(ws, "D5", Color.Red) : AddPic(ws, "D9", Color.Blue)
        ws.Range("D1").Select()
        ' With D1 selected, the info list starts one row below it. D2 gets the first picture's
        ' name and E2 the cell it sits on.
        Run(New PictureInfo_Form())
        Assert.Equal("dog.png", ws.Range("D2").Value)
        Assert.Equal("B1", ws.Range("E2").Value)
        Dim outDir = Path.Combine(dir, "out")
        Dim ex As New PicExport_Form()
        ex.txtFolder.Text = outDir
        Run(ex)
        Assert.True(File.Exists(Path.Combine(outDir, "dog.png")))
        ' All three pictures are exported: dog.png under its own name, plus the two added ones.
        Assert.Equal(3, Directory.GetFiles(outDir).Length)
        ws.Range("A1:C3").Select()
        Dim sz As New PicSize_Form()
        sz.txtW.Text = "150" : sz.txtH.Text = "40"
        ' Only the dog picture at B1 lies in A1:C3, so only it is resized, to the given width 150
        ' and height 40.
        Run(sz)
        ws.Range("C4:E12").Select()
        ' C4:E12 covers the pictures at D5 and D9, so these two go and dog.png stays.
        Run(New PicDel_Form())
        Dim saved = Path.Combine(dir, "s.xlsx")
        ' The saved copy is reopened so the check reads the shapes as stored in the file, not as
        ' held in the running workbook.
        app.ActiveWorkbook.SaveCopyAs(saved)
        Dim kept = app.Workbooks.Open(saved).Worksheets(1).Shapes
        Assert.Equal(1, kept.Count)
        Assert.Equal("dog.png", kept.Item(1).Name)
        ' Read back over the whole cells B1:E3.
        Assert.Equal("F4", kept.Item(1).BottomRightCell.Address(False, False))
    End Sub
    ''' <summary>
    ''' Draws a 40 by 30 PNG in one solid colour as name.png in the test folder, overwriting any
    ''' file of that name, and returns its full path.
    ''' </summary>
    Private Shared Function MakePng(name As String, c As Color) As String
        Dim fp = Path.Combine(dir, name & ".png")
        Using bmp As New Bitmap(40, 30), g = Graphics.FromImage(bmp)
            g.Clear(c)
            bmp.Save(fp, Imaging.ImageFormat.Png)
        End Using
        Return fp
    End Function

    <Fact>
    Public Sub WaterMark_DrawnOnACopyOfEachPicture()
        ' The sheet itself is unused. The call is there for the test folder and a fresh active
        ' workbook.
        NewSheet()
        Dim wmDir = Path.Combine(dir, "wm")
        Directory.CreateDirectory(wmDir)
        ' The source is all white, so any pixel of another colour in the output can only come from
        ' the watermark.
        Using bmp As New Bitmap(200, 100), g = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            bmp.Save(Path.Combine(wmDir, "p.png"), Imaging.ImageFormat.Png)
        End Using
        Dim f As New AddWaterMark_Form()
        f.txtFolder.Text = wmDir
        Run(f)
        ' The marked copy is written beside the source with "_wm" added before the extension.
        ' Opening it fails the test if it is missing.
        Using wm As New Bitmap(Path.Combine(wmDir, "p_wm.png"))
            ' The nested Any calls stop at the first pixel that is not white, so only an unmarked
            ' picture is scanned in full.
            Dim marked = Enumerable.Range(0, wm.Width).Any(Function(x) Enumerable.Range(0, wm.Height).Any(Function(y) wm.GetPixel(x, y).ToArgb <> Color.White.ToArgb))
            Assert.True(marked)
        End Using
    End Sub

    <Fact>
    Public Sub SheetToPicture_SavesTheUsedRangeAsAGrid()
        Dim ws = NewSheet()
        ws.Range("A1:B3").Value = New Object(,) {{"a", 1}, {"b", 2}, {"c", 3}}
        Dim f As New SheetToPicture_Form()
        f.txtFile.Text = Path.Combine(dir, "sheet.png")
        Run(f)
        Using bmp As New Bitmap(f.txtFile.Text)
            ' The asserted sizes fit 24 pixels a row. Here three rows give 72; in AreaShot two
            ' rows give 48. Both grids of two columns come out 200 wide.
            Assert.Equal(200, bmp.Width)
            Assert.Equal(72, bmp.Height)
        End Using
    End Sub

    <Fact>
    Public Sub CommentPictures_ImportedThenExported()
        Dim ws = NewSheet()
        MakePng("fox", Color.Red)
        ws.Range("A1").Value = "fox"
        ws.Range("A1").Select()
        Dim imp As New PicImportToComment_Form()
        imp.txtFolder.Text = dir
        Run(imp)
        ' Going by this check, the picture goes into a comment on the name's own cell, A1, not
        ' beside it.
        Assert.NotNull(ws.Range("A1").Comment)
        Dim outDir = Path.Combine(dir, "comments")
        Dim ex As New PicExportComment_Form()
        ex.txtFolder.Text = outDir
        Run(ex)
        Assert.True(File.Exists(Path.Combine(outDir, "fox.png")))
    End Sub

    <Fact>
    Public Sub PasteToCell_PutsTheCopiedFilesIntoTheCellsWithTheirNames()
        Dim ws = NewSheet()
        Dim a = MakePng("one", Color.Blue), b = MakePng("two", Color.Green)
        ' The settings are stored before the paste because the hotkey reads them when it fires.
        ' The two WriteSettings calls in this test differ only in the ninth and eleventh
        ' arguments, and the asserts after each paste show the effect.
        PicPasteToCell.WriteSettings(ExcelPictureSizeType.CellSize, 200, 200, False, False, False, True, 2, 3, 1, 0, 0)
        ' The clipboard holds file paths, not image data, so the paste has to load each file
        ' itself.
        Clipboard.SetFileDropList(New Specialized.StringCollection From {a, b})
        ws.Range("B2").Select()
        ' The paste hotkey as the add-in hands it to the plug-in (010's FunctionHotKey through PluginInvoker).
        PluginInvoker.HotKey_Action(GetType(Main).Assembly.Location, "VelnoMex.PictureTool.Main", PicPasteToCell.FunName, "")
        ' One picture is added per copied file, going down from B2. Each name goes in the column
        ' to its right: C2, then C3.
        Assert.Equal(2, ws.Shapes.Count)
        Assert.Equal("one", CStr(ws.Range("C2").Value))
        Assert.Equal("two", CStr(ws.Range("C3").Value))
        ' Names above, pasted from A1 with a row between: the first has no cell above it, the second still comes.
        ws = NewSheet()
        PicPasteToCell.WriteSettings(ExcelPictureSizeType.CellSize, 200, 200, False, False, False, True, 2, 1, 1, 1, 0)
        Clipboard.SetFileDropList(New Specialized.StringCollection From {a, b})
        ws.Range("A1").Select()
        PluginInvoker.HotKey_Action(GetType(Main).Assembly.Location, "VelnoMex.PictureTool.Main", PicPasteToCell.FunName, "")
        Assert.Equal(2, ws.Shapes.Count)
        ' In the second layout the name of the second file lands in A2.
        Assert.Equal("two", CStr(ws.Range("A2").Value))
    End Sub

    <Fact>
    Public Sub QrWithCaption_DecodedFromItsFile()
        Dim ws = NewSheet()
        Dim gen As New QRCodeAddText()
        gen.txtText.Text = "caption test" : gen.txtCaption.Text = "below"
        Dim dec As New QRDecode_Form()
        dec.txtFile.Text = Path.Combine(dir, "qrcap.png")
        ' Generate returns the image directly. It is saved to the path the decode form will read,
        ' so decoding works from a file and not from the sheet.
        gen.Generate().Save(dec.txtFile.Text, Imaging.ImageFormat.Png)
        Run(dec)
        ' The decoded text goes to A1, the cell active in the new sheet.
        Assert.Equal("caption test", ws.Range("A1").Value)
    End Sub

    <Fact>
    Public Sub MainColour_WrittenBesideEachPicturePath()
        Dim ws = NewSheet()
        ' The fill is red 0, green 0x33, blue 0. Written as RRGGBB hex, that is "003300", the
        ' value expected in B1.
        ws.Range("A1").Value = MakePng("g", Color.FromArgb(0, &H33, 0))
        ws.Range("A1").Select()
        Run(New PicMainColor_Form())
        Assert.Equal("003300", ws.Range("B1").Value)
    End Sub

    <Fact>
    Public Sub PictureFiles_InsertedFromTheirPathsThenDeletedByName()
        Dim ws = NewSheet()
        Dim a = MakePng("m1", Color.Red), b = MakePng("m2", Color.Blue)
        ' Each cell holds a full file path, and PicImportByText inserts one picture per path, so
        ' two shapes result.
        ws.Range("A1:A2").Value = New Object(,) {{a}, {b}}
        ws.Range("A1:A2").Select()
        Run(New PicImportByText_Form())
        Assert.Equal(2, ws.Shapes.Count)
        ws.Range("C1").Select()
        Dim ins As New PicMulFileInsert_Form()
        ' The multi-file form takes its paths joined by "|". Two more pictures go in from C1,
        ' making four in all.
        ins.txtFiles.Text = a & "|" & b
        Run(ins)
        Assert.Equal(4, ws.Shapes.Count)
        ws.Range("D1:D2").Value = New Object(,) {{"m1"}, {"m2"}}
        ws.Range("D1:D2").Select()
        Dim del As New PicMulFileDel_Form()
        del.txtFolder.Text = dir
        ' The names in D1:D2 have no extension and are looked up in the given folder. The files
        ' themselves are deleted from disk, not only the pictures on the sheet.
        Run(del)
        Assert.False(File.Exists(a) OrElse File.Exists(b))
    End Sub
    <Fact>
    Public Sub Album_LaysTheFolderOutWithNamesUnderEachPicture()
        Dim ws = NewSheet()
        Dim alb = Path.Combine(dir, "album")
        Directory.CreateDirectory(alb)
        ' Four 20 by 20 pictures named a to d. The asserts fit three pictures a row from A1: a, b
        ' and c in row 1 with their names in row 2, and d in row 3 with its name in A4.
        For Each n In {"a", "b", "c", "d"}
            Using bmp As New Bitmap(20, 20)
                bmp.Save(Path.Combine(alb, n & ".png"), Imaging.ImageFormat.Png)
            End Using
        Next
        ws.Range("A1").Select()
        Dim f As New PicAlbum_Form()
        f.txtFolder.Text = alb
        Run(f)
        Assert.Equal(4, ws.Shapes.Count)
        Assert.Equal("c", CStr(ws.Range("C2").Value))
        Assert.Equal("d", CStr(ws.Range("A4").Value))
    End Sub

    <Fact>
    Public Sub PicMatch_MovesThePictureBesideTheCellOfItsName()
        Dim ws = NewSheet()
        ' The picture is first inserted beside E9, away from where it must end up.
        ws.Range("E9").Value = MakePng("mv", Color.Red)
        ws.Range("E9").Select()
        Run(New PicImportByText_Form())
        ' A3 names the picture with its extension. PicMatch must move the picture to B3, the cell
        ' right of its name.
        ws.Range("A3").Value = "mv.png"
        ws.Range("A3").Select()
        Run(New PicMatch_Form())
        Assert.Equal(CDbl(ws.Range("B3").Top), CDbl(ws.Shapes.Item(1).Top), 3)
        Assert.Equal(CDbl(ws.Range("B3").Left), CDbl(ws.Shapes.Item(1).Left), 3)
    End Sub

    <Fact>
    Public Sub AreaShot_RendersTheSelectedCells()
        Dim ws = NewSheet()
        ws.Range("A1:B2").Value = New Object(,) {{"x", 1}, {"y", 2}}
        ws.Range("A1:B2").Select()
        Dim f As New AreaShotcut_Form()
        f.txtFile.Text = Path.Combine(dir, "area.png")
        Run(f)
        ' Mono's X11 clipboard gives no image back in-process, so the copy saved beside it is checked.
        Using img As New Bitmap(f.txtFile.Text)
            Assert.Equal(200, img.Width)
            ' Two rows come out 48 pixels high, the same 24 a row as the sheet picture.
            Assert.Equal(48, img.Height)
        End Using
    End Sub
    <Fact>
    Public Sub TransparentImport_ClearsTheCornerColour()
        Dim ws = NewSheet()
        Dim fp = Path.Combine(dir, "tr.bmp")
        Using bmp As New Bitmap(20, 20), g = Graphics.FromImage(bmp)
            ' The image is a white 20 by 20 square with a red block from 5 to 15 on each axis. The
            ' corner is white and the centre red. BMP carries no alpha, so any transparency has to
            ' come from the import.
            g.Clear(Color.White) : g.FillRectangle(Brushes.Red, 5, 5, 10, 10)
            bmp.Save(fp, Imaging.ImageFormat.Bmp)
        End Using
        ws.Range("B2").Select()
        Dim f As New PicTransparentImport_Form()
        f.txtFile.Text = fp
        Run(f)
        Dim saved = Path.Combine(dir, "tr.xlsx"), err = ""
        app.ActiveWorkbook.SaveCopyAs(saved)
        ' NPOI reads the picture bytes as stored in the saved copy. err is passed ByRef to receive
        ' an error message.
        Dim pics = NPOIHelperNS.NPOIHelper.GetPicInfoList(saved, ws.Name, err)
        Using ms As New MemoryStream(pics(0).PictureData), bmp As New Bitmap(ms)
            ' Alpha 0 at the corner shows the corner colour was made transparent. Pixel (10,10)
            ' lies in the red block and must keep its colour.
            Assert.Equal(0, bmp.GetPixel(0, 0).A)
            Assert.Equal(Color.Red.ToArgb, bmp.GetPixel(10, 10).ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub PictureInfos_IntersectWithOneRowBound_LeavesOutPicturesBeyondIt()
        Dim ws = NewSheet()
        AddPic(ws, "B2", Color.Red)
        Dim saved = Path.Combine(dir, "bound.xlsx")
        app.ActiveWorkbook.SaveCopyAs(saved)
        Using fs As New FileStream(saved, FileMode.Open, FileAccess.Read)
            Dim sheet = New NPOI.XSSF.UserModel.XSSFWorkbook(fs).GetSheet(ws.Name)
            ' The picture starts on row 1 (zero-based); rows from 10 down, or up to 0, miss it.
            Assert.Empty(NPOIHelperNS.NpoiExtend.GetAllPictureInfos(sheet, 10, Nothing, Nothing, Nothing, False))
            Assert.Empty(NPOIHelperNS.NpoiExtend.GetAllPictureInfos(sheet, Nothing, 0, Nothing, Nothing, False))
            ' A bound of 1 is the picture's own row, so it is included.
            Assert.Single(NPOIHelperNS.NpoiExtend.GetAllPictureInfos(sheet, 1, Nothing, Nothing, Nothing, False))
        End Using
    End Sub

    <Fact>
    Public Sub PicShow_ShowsThePictureTheCellNames()
        Dim ws = NewSheet()
        MakePng("seen", Color.Red)
        ws.Range("A1").Value = "seen"
        ws.Range("A1").Select()
        Dim f As New PicShow_Form()
        f.txtFolder.Text = dir
        ' Show and btnOK are called directly instead of Run, so the form stays open and its
        ' picture box can be read before Close.
        f.Show()
        f.btnOK.PerformClick()
        ' 40 is the width of every picture MakePng draws, so the shown image is the file itself.
        Assert.Equal(40, f.pic.Image.Width)
        f.Close()
    End Sub
    ''' <summary>Serves the test folder's files over http on this machine for one test.</summary>
    Private Shared Function ServeDir(port As Integer) As Net.HttpListener
        Dim l As New Net.HttpListener()
        l.Prefixes.Add("http://127.0.0.1:" & port & "/")
        l.Start()
        ' GetContext blocks until a request comes. After Stop it throws, the Catch swallows it,
        ' and the While exits because IsListening is then False.
        Threading.Tasks.Task.Run(Sub()
                                     While l.IsListening
                                         Try
                                             Dim c = l.GetContext()
                                             ' The request path maps onto the test folder:
                                             ' "/web.png" serves dir\web.png.
                                             Dim b = File.ReadAllBytes(Path.Combine(dir, c.Request.Url.AbsolutePath.TrimStart("/"c)))
                                             c.Response.OutputStream.Write(b, 0, b.Length) : c.Response.Close()
                                         Catch
                                         End Try
                                     End While
                                 End Sub)
        Return l
    End Function

    <Fact>
    Public Sub WebPictures_InsertedBesideTheirUrlsAndDownloaded()
        Dim ws = NewSheet()
        MakePng("web", Color.Red)
        ' Port 5097 is used here and 5093 by the link-server test.
        Dim l = ServeDir(5097)
        Try
            ws.Range("A1").Value = "http://127.0.0.1:5097/web.png"
            ws.Range("A1").Select()
            Run(New PicImportFromWeb_Form())
            Assert.Equal(1, ws.Shapes.Count)
            Assert.Equal(CDbl(ws.Range("B1").Left), CDbl(ws.Shapes.Item(1).Left), 3)
            Dim dl As New PicDownloadFormWeb()
            ' The download is saved into the dl folder under the URL's last path segment.
            dl.txtFolder.Text = Path.Combine(dir, "dl")
            Run(dl)
            Assert.True(File.Exists(Path.Combine(dir, "dl", "web.png")))
        Finally
            l.Stop()
        End Try
    End Sub

    Private Shared Function AddPic(ws As Excel.Worksheet, cell As String, c As Color) As Excel.Shape
        ' The GUID in the name gives every call its own file. The picture is embedded, not linked,
        ' at the top-left of the given cell.
        Return ws.Shapes.AddPicture(MakePng("p" & Guid.NewGuid.ToString("N"), c), Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoTrue, ws.Range(cell).Left, ws.Range(cell).Top)
    End Function

    <Fact>
    Public Sub PicSelect_SelectsThePicturesOverTheSelectionOrTheSheet()
        Dim ws = NewSheet()
        ' Only the picture at B2 lies in A1:C3. The one at H20 is outside it.
        Dim a = AddPic(ws, "B2", Color.Red), b = AddPic(ws, "H20", Color.Blue)
        ws.Range("A1:C3").Select()
        Run(New PicSelect_Form())
        ' After the run the application's selection is a set of shapes, read through ShapeRange.
        Dim sel = app.Selection.ShapeRange
        Assert.Equal(1, CInt(sel.Count))
        Assert.Equal(a.Name, CStr(sel.Item(1).Name))
        ws.Range("A1").Select()
        Dim f As New PicSelect_Form()
        ' With chkAll ticked, every picture on the sheet is selected whatever cells are selected.
        f.chkAll.Checked = True
        Run(f)
        Assert.Equal(2, CInt(app.Selection.ShapeRange.Count))
    End Sub

    <Fact>
    Public Sub PictureHyperlinks_WrittenBesideEachLinkedPicture()
        Dim ws = NewSheet()
        Dim a = AddPic(ws, "B2", Color.Red)
        AddPic(ws, "B4", Color.Blue)
        ' Only the picture at B2 gets a link. The one at B4 checks that an unlinked picture leaves
        ' its cell empty.
        ws.Hyperlinks.Add(a, "http://example.org/cat")
        ws.Range("A1:C5").Select()
        Run(New ExtractPictureHyperlink_Form())
        Assert.Equal("http://example.org/cat", CStr(ws.Range("C2").Value))
        Assert.Null(ws.Range("C4").Value)
    End Sub

    <Fact>
    Public Sub ScreenCapture_TakesTheGivenAreaOfTheScreen()
        ' A red window at the screen's corner is what the capture must see.
        Using red As New Form With {.BackColor = Color.Red, .FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual,
                                    .Location = New Point(0, 0), .Size = New Size(120, 120), .TopMost = True, .ShowInTaskbar = False}
            ' Refresh and DoEvents let the window paint before the capture reads the screen.
            red.Show() : red.Refresh() : Application.DoEvents()
            Dim f As New CaptureImage.CaptureImageTool()
            ' The capture comes out 40 by 30, so the last two numbers are width and height. Pixel
            ' (5,5) of the capture is screen point (15,15), inside the red window.
            f.txtRect.Text = "10,10,40,30"
            ' Mono's clipboard keeps no image in-process, so the copy saved beside it is checked.
            f.txtFile.Text = Path.Combine(dir, "shot.png")
            Run(f)
            Assert.Equal(DialogResult.OK, f.DialogResult)
            Using bmp As New Bitmap(f.txtFile.Text)
                Assert.Equal(New Size(40, 30), bmp.Size)
                Assert.Equal(Color.Red.ToArgb, bmp.GetPixel(5, 5).ToArgb)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub PasteSettings_FixedSizeAndHotkey_TakeEffect()
        Dim ws = NewSheet()
        Dim a = MakePng("fix", Color.Red)
        Dim f As New PicPasteToCellSetting_Form()
        ' A fixed size of 80 by 40 gives a width-to-height ratio of 2.0, checked below to 3
        ' decimals.
        f.cboSize.SelectedItem = ExcelPictureSizeType.FixedSize.ToString
        f.txtW.Text = "80" : f.txtH.Text = "40" : f.chkLock.Checked = False : f.chkResize.Checked = False : f.chkKey.Checked = True
        Run(f)
        Try
            Clipboard.SetDataObject(New DataObject(DataFormats.FileDrop, New String() {a}))
            ws.Range("B2").Select()
            ' With chkKey ticked, the settings form registers the paste hotkey. Its handler is
            ' called directly here, with no key press.
            VelnoMex.Component.HotKeyManagr.GetHotKey(PicPasteToCell.FunName).msgHandler.Invoke(PicPasteToCell.FunName, "")
            Dim s = ws.Shapes.Item(1)
            Assert.Equal(2.0, s.Width / s.Height, 3)
        Finally
            ' The paste hotkey is turned off and the settings reloaded, so later tests do not find
            ' it registered.
            PicPasteToCell.WritePasteKeyEnable(False) : PicPasteToCell.Init()
        End Try
    End Sub
End Class
