Imports System.IO
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant
Imports VelnoMex.Utils.CommHelper
Imports VelnoMex.PictureTool.QrCodeZXingNs

''' <summary>
''' The plainest working form of the picture and QR tools: a column of labelled inputs and an OK
''' button; OK runs the tool's DoWork on the active selection through 007's helpers.
''' </summary>
Public MustInherit Class PicToolForm
    Inherits Form
    Protected pnl As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
    Public WithEvents btnOK As New Button With {.Text = "确定"}
    ''' <summary>Set by DoWork to say what was done (shown in the status bar).</summary>
    Public ResultText As String = ""
    ''' <summary>A viewer stays open after OK.</summary>
    Protected KeepOpen As Boolean

    Protected Sub New(title As String)
        Me.Text = title : Me.AutoSize = True : Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Controls.Add(pnl)
    End Sub

    Protected Function AddBox(label As String, Optional value As String = "") As TextBox
        pnl.Controls.Add(New Label With {.Text = label, .AutoSize = True})
        Dim t As New TextBox With {.Width = 300, .Text = value}
        pnl.Controls.Add(t)
        Return t
    End Function

    Protected Function AddCheck(label As String, Optional value As Boolean = False) As CheckBox
        Dim c As New CheckBox With {.Text = label, .Checked = value, .AutoSize = True}
        pnl.Controls.Add(c)
        Return c
    End Function

    Protected Sub FinishLayout()
        pnl.Controls.Add(btnOK)
    End Sub

    Protected ReadOnly Property Sel As Range
        Get
            Return GLB.xlApp.Selection
        End Get
    End Property

    Public MustOverride Sub DoWork()

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            DoWork()
            If ResultText <> "" Then GLB.xlApp.StatusBar = ResultText
            If KeepOpen Then Return
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MSGTT(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>The picture file in folder whose name without extension is name, or "".</summary>
    Protected Shared Function FindPic(folder As String, name As String) As String
        If name = "" OrElse Not Directory.Exists(folder) Then Return ""
        For Each f In Directory.GetFiles(folder)
            If Path.GetFileNameWithoutExtension(f).Equals(name, StringComparison.OrdinalIgnoreCase) AndAlso IsPic(f) Then Return f
        Next
        Return ""
    End Function

    Protected Shared Function IsPic(f As String) As Boolean
        Return {".png", ".jpg", ".jpeg", ".bmp", ".gif"}.Contains(Path.GetExtension(f).ToLower)
    End Function

    Protected Shared Function InsertPic(cell As Range, fp As String) As Shape
        Return ExcelPictureHelper.DoInsertImageToCell(cell, fp, ExcelPictureSizeType.CellSize, 0, 0, True, False, False)
    End Function

    Protected Shared Function SaveTemp(bmp As Image) As String
        Dim fp = Path.Combine(Path.GetTempPath(), "VelnoMex_" & Guid.NewGuid.ToString("N") & ".png")
        bmp.Save(fp, Imaging.ImageFormat.Png)
        Return fp
    End Function

    ''' <summary>The pictures of the active sheet as NPOI reads them from a saved copy.</summary>
    Protected Shared Function SheetPictures() As List(Of NPOIHelperNS.PicturesInfo)
        Dim fp = Path.Combine(Path.GetTempPath(), "VelnoMex_" & Guid.NewGuid.ToString("N") & ".xlsx")
        GLB.xlApp.ActiveWorkbook.SaveCopyAs(fp)
        Dim err As String = ""
        Dim lst = NPOIHelperNS.NPOIHelper.GetPicInfoList(fp, GLB.xlApp.ActiveSheet.Name, err)
        If lst Is Nothing Then Throw New Exception(err)
        Return lst
    End Function

    ''' <summary>Renders the cells' text as a grid picture.</summary>
    Protected Shared Function RenderRange(rng As Range) As Bitmap
        Dim rows = rng.Rows.Count, cols = rng.Columns.Count
        Dim bmp As New Bitmap(Math.Max(1, cols * 100), Math.Max(1, rows * 24))
        Using g = Graphics.FromImage(bmp), f As New System.Drawing.Font("Arial", 9)
            g.Clear(Color.White)
            For r = 1 To rows
                For c = 1 To cols
                    g.DrawRectangle(Pens.LightGray, (c - 1) * 100, (r - 1) * 24, 100, 24)
                    g.DrawString(CStr(rng.Cells(r, c).Text), f, Brushes.Black, (c - 1) * 100 + 3, (r - 1) * 24 + 5)
                Next
            Next
        End Using
        Return bmp
    End Function
End Class

''' <summary>Inserts, beside each selected name, the picture of that name from a folder.</summary>
Public Class PicImport_Form : Inherits PicToolForm
    Public txtFolder As TextBox = AddBox("图片文件夹"), txtOffset As TextBox = AddBox("放在右边第几列", "1")
    Public Sub New()
        MyBase.New("批量导入图片") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Dim n = 0
        For Each c As Range In Sel.Cells
            Dim fp = FindPic(txtFolder.Text, CStr(c.Text).Trim)
            If fp <> "" Then InsertPic(c.Offset(0, Val(txtOffset.Text)), fp) : n += 1
        Next
        ResultText = "导入图片：" & n
    End Sub
End Class

''' <summary>Inserts, beside each selected cell that holds a picture path or URL, that picture.</summary>
Public Class PicImportByText_Form : Inherits PicToolForm
    Public txtOffset As TextBox = AddBox("放在右边第几列", "1")
    Public Sub New()
        MyBase.New("按路径导入图片") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Dim n = 0
        For Each c As Range In Sel.Cells
            Dim fp = CStr(c.Text).Trim
            If File.Exists(fp) Then InsertPic(c.Offset(0, Val(txtOffset.Text)), fp) : n += 1
        Next
        ResultText = "导入图片：" & n
    End Sub
End Class

''' <summary>Puts the picture of each selected name into that cell's comment.</summary>
Public Class PicImportToComment_Form : Inherits PicToolForm
    Public txtFolder As TextBox = AddBox("图片文件夹")
    Public Sub New()
        MyBase.New("图片导入批注") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Dim n = 0
        For Each c As Range In Sel.Cells
            Dim fp = FindPic(txtFolder.Text, CStr(c.Text).Trim)
            If fp <> "" AndAlso ExcelPictureHelper.DoInsertImageToComment(c, fp, ExcelPictureSizeType.FileSize, 0, 0, True) Then n += 1
        Next
        ResultText = "导入批注图片：" & n
    End Sub
End Class

''' <summary>Saves the sheet's pictures to a folder, each named by the cell left of it (else its number).</summary>
Public Class PicExport_Form : Inherits PicToolForm
    Public txtFolder As TextBox = AddBox("保存到文件夹")
    Public Sub New()
        MyBase.New("导出图片") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Directory.CreateDirectory(txtFolder.Text)
        Dim ws As Worksheet = GLB.xlApp.ActiveSheet
        Dim n = 0
        For Each p In SheetPictures()
            Dim name = If(p.MinCol > 0, CStr(ws.Cells(p.MinRow + 1, p.MinCol).Text).Trim, "")
            If name = "" Then name = "图片" & p.Id
            Using ms As New MemoryStream(p.PictureData), img = Image.FromStream(ms)
                File.WriteAllBytes(Path.Combine(txtFolder.Text, name & picHelper.GetExtension(img)), p.PictureData)
            End Using
            n += 1
        Next
        ResultText = "导出图片：" & n
    End Sub
End Class

''' <summary>Copies the pictures of the selected cells' comments to a folder, named by the cell value.</summary>
Public Class PicExportComment_Form : Inherits PicToolForm
    Public txtFolder As TextBox = AddBox("保存到文件夹")
    Public Sub New()
        MyBase.New("导出批注图片") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Directory.CreateDirectory(txtFolder.Text)
        Dim n = 0
        For Each c As Range In Sel.Cells
            If c.Comment Is Nothing Then Continue For
            Dim src = c.Comment.Shape.Fill.PictureFile
            If String.IsNullOrEmpty(src) OrElse Not File.Exists(src) Then Continue For
            Dim name = CStr(c.Text).Trim
            If name = "" Then name = c.Address(False, False)
            File.Copy(src, Path.Combine(txtFolder.Text, name & Path.GetExtension(src)), True) : n += 1
        Next
        ResultText = "导出批注图片：" & n
    End Sub
End Class

''' <summary>Downloads the picture of each selected URL and inserts it beside the cell.</summary>
Public Class PicImportFromWeb_Form : Inherits PicToolForm
    Public txtOffset As TextBox = AddBox("放在右边第几列", "1")
    Public Sub New()
        MyBase.New("插入网络图片") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Dim n = 0
        Using wc As New Net.WebClient
            For Each c As Range In Sel.Cells
                Dim url = CStr(c.Text).Trim
                If Not url.StartsWith("http", StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim fp = Path.Combine(Path.GetTempPath(), "VelnoMex_" & Guid.NewGuid.ToString("N") & Path.GetExtension(New Uri(url).AbsolutePath))
                wc.DownloadFile(url, fp)
                InsertPic(c.Offset(0, Val(txtOffset.Text)), fp) : n += 1
            Next
        End Using
        ResultText = "插入网络图片：" & n
    End Sub
End Class

''' <summary>Downloads the file of each selected URL into a folder.</summary>
Public Class PicDownloadFormWeb : Inherits PicToolForm
    Public txtFolder As TextBox = AddBox("保存到文件夹")
    Public Sub New()
        MyBase.New("下载网络图片") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Directory.CreateDirectory(txtFolder.Text)
        Dim n = 0
        Using wc As New Net.WebClient
            For Each c As Range In Sel.Cells
                Dim url = CStr(c.Text).Trim
                If Not url.StartsWith("http", StringComparison.OrdinalIgnoreCase) Then Continue For
                wc.DownloadFile(url, Path.Combine(txtFolder.Text, Path.GetFileName(New Uri(url).AbsolutePath))) : n += 1
            Next
        End Using
        ResultText = "下载图片：" & n
    End Sub
End Class

''' <summary>Deletes the pictures over the selection.</summary>
Public Class PicDel_Form : Inherits PicToolForm
    Public Sub New()
        MyBase.New("删除图片") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Dim lst = ExcelPictureHelper.GetRangeShpList(Sel, False)
        For Each s In lst : s.Delete() : Next
        ResultText = "删除图片：" & lst.Count
    End Sub
End Class

''' <summary>Sets the size of the pictures over the selection (points; lock keeps the ratio by width).</summary>
Public Class PicSize_Form : Inherits PicToolForm
    Public txtW As TextBox = AddBox("宽度(磅)", "100"), txtH As TextBox = AddBox("高度(磅)", "100"), chkLock As CheckBox = AddCheck("锁定纵横比")
    Public Sub New()
        MyBase.New("图片大小") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Dim lst = ExcelPictureHelper.GetRangeShpList(Sel, False)
        For Each s In lst
            Dim ratio = s.Height / Math.Max(1, s.Width)
            s.Width = Val(txtW.Text)
            s.Height = If(chkLock.Checked, s.Width * ratio, Val(txtH.Text))
        Next
        ResultText = "调整图片：" & lst.Count
    End Sub
End Class

''' <summary>Lays the folder's pictures out down from the first selected cell, a given count a row.</summary>
Public Class PicAlbum_Form : Inherits PicToolForm
    Public txtFolder As TextBox = AddBox("图片文件夹"), txtPerRow As TextBox = AddBox("每行图片数", "3")
    Public Sub New()
        MyBase.New("图片相册") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Dim first As Range = Sel.Cells(1, 1), per = Math.Max(1, CInt(Val(txtPerRow.Text))), i = 0
        For Each f In Directory.GetFiles(txtFolder.Text).Where(AddressOf IsPic).OrderBy(Function(x) x)
            Dim cell As Range = first.Offset((i \ per) * 2, i Mod per)
            cell.Offset(1, 0).Value = Path.GetFileNameWithoutExtension(f)
            InsertPic(cell, f) : i += 1
        Next
        ResultText = "相册图片：" & i
    End Sub
End Class

''' <summary>Moves each picture named like a selected cell's value into the cell beside it.</summary>
Public Class PicMatch_Form : Inherits PicToolForm
    Public txtOffset As TextBox = AddBox("放在右边第几列", "1")
    Public Sub New()
        MyBase.New("图片匹配") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Dim ws As Worksheet = GLB.xlApp.ActiveSheet, n = 0
        For Each c As Range In Sel.Cells
            For Each s As Shape In ws.Shapes
                If s.Name = CStr(c.Text).Trim AndAlso s.Name <> "" Then
                    Dim t As Range = c.Offset(0, Val(txtOffset.Text))
                    s.Left = t.Left : s.Top = t.Top : s.Width = t.Width : s.Height = t.Height : n += 1
                End If
            Next
        Next
        ResultText = "匹配图片：" & n
    End Sub
End Class

''' <summary>Shows the picture whose path (or name in the folder) the active cell holds.</summary>
Public Class PicShow_Form : Inherits PicToolForm
    Public txtFolder As TextBox = AddBox("图片文件夹")
    Public pic As New PictureBox With {.Width = 300, .Height = 300, .SizeMode = PictureBoxSizeMode.Zoom}
    Public Sub New()
        MyBase.New("查看图片") : pnl.Controls.Add(pic) : FinishLayout()
        btnOK.Text = "显示" : KeepOpen = True
    End Sub
    Public Overrides Sub DoWork()
        Dim v = CStr(GLB.xlApp.ActiveCell.Text).Trim
        Dim fp = If(File.Exists(v), v, FindPic(txtFolder.Text, v))
        If fp = "" Then Throw New FileNotFoundException("未找到图片：" & v)
        pic.Image = Image.FromFile(fp)
        ResultText = fp
    End Sub
End Class

''' <summary>Takes the selected area as a picture onto the clipboard (and into a file when given).</summary>
Public Class AreaShotcut_Form : Inherits PicToolForm
    Public txtFile As TextBox = AddBox("同时保存为(可空)")
    Public Sub New()
        MyBase.New("区域截图") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Using bmp = RenderRange(Sel)
            Clipboard.SetImage(bmp)
            If txtFile.Text <> "" Then bmp.Save(txtFile.Text, Imaging.ImageFormat.Png)
        End Using
        ResultText = "区域截图已复制"
    End Sub
End Class

''' <summary>Selects the pictures over the selection (all pictures of the sheet when asked).</summary>
Public Class PicSelect_Form : Inherits PicToolForm
    Public chkAll As CheckBox = AddCheck("整个工作表")
    Public Sub New()
        MyBase.New("选择图片") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Dim lst = ExcelPictureHelper.GetRangeShpList(If(chkAll.Checked, GLB.xlApp.ActiveSheet.Cells, Sel), False)
        Dim first = True
        For Each s In lst : s.Select(first) : first = False : Next
        ResultText = "选择图片：" & lst.Count
    End Sub
End Class

''' <summary>Inserts a picture with one colour (default its top-left pixel's) made transparent.</summary>
Public Class PicTransparentImport_Form : Inherits PicToolForm
    Public txtFile As TextBox = AddBox("图片文件"), txtColor As TextBox = AddBox("透明色(RRGGBB，空=左上角颜色)")
    Public Sub New()
        MyBase.New("透明图片导入") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        ' Mono's GDI+ makes no colour transparent on a bitmap read straight from its file, so a copy is used.
        Using src As New Bitmap(txtFile.Text), bmp As New Bitmap(src)
            Dim col = If(txtColor.Text = "", bmp.GetPixel(0, 0), ColorTranslator.FromHtml("#" & txtColor.Text))
            bmp.MakeTransparent(col)
            InsertPic(Sel.Cells(1, 1), SaveTemp(bmp))
        End Using
    End Sub
End Class

''' <summary>Writes the main (most frequent) colour of each selected cell's picture file beside it, as RRGGBB and fill.</summary>
Public Class PicMainColor_Form : Inherits PicToolForm
    Public Sub New()
        MyBase.New("图片主色") : FinishLayout()
    End Sub
    Public Shared Function MainColor(fp As String) As Color
        Dim cnt As New Dictionary(Of Integer, Integer)
        Using bmp As New Bitmap(fp)
            Dim stp = Math.Max(1, Math.Max(bmp.Width, bmp.Height) \ 100)
            For y = 0 To bmp.Height - 1 Step stp
                For x = 0 To bmp.Width - 1 Step stp
                    Dim k = bmp.GetPixel(x, y).ToArgb
                    cnt(k) = If(cnt.ContainsKey(k), cnt(k), 0) + 1
                Next
            Next
        End Using
        Return Color.FromArgb(cnt.OrderByDescending(Function(p) p.Value).First.Key)
    End Function
    Public Overrides Sub DoWork()
        For Each c As Range In Sel.Cells
            Dim fp = CStr(c.Text).Trim
            If Not File.Exists(fp) Then Continue For
            Dim m = MainColor(fp)
            c.Offset(0, 1).Value = "'" & m.R.ToString("X2") & m.G.ToString("X2") & m.B.ToString("X2")
            c.Offset(0, 1).Interior.Color = RGB(m.R, m.G, m.B)
        Next
    End Sub
End Class

''' <summary>Inserts the chosen picture files down from the first selected cell.</summary>
Public Class PicMulFileInsert_Form : Inherits PicToolForm
    Public txtFiles As TextBox = AddBox("图片文件(多个用 | 分隔)")
    Public Sub New()
        MyBase.New("多图片插入") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Dim i = 0
        For Each f In txtFiles.Text.Split("|"c).Select(Function(x) x.Trim).Where(AddressOf File.Exists)
            InsertPic(Sel.Cells(1, 1).Offset(i, 0), f) : i += 1
        Next
        ResultText = "插入图片：" & i
    End Sub
End Class

''' <summary>Deletes from a folder the picture files named by the selected cells.</summary>
Public Class PicMulFileDel_Form : Inherits PicToolForm
    Public txtFolder As TextBox = AddBox("图片文件夹")
    Public Sub New()
        MyBase.New("批量删除图片文件") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Dim n = 0
        For Each c As Range In Sel.Cells
            Dim fp = FindPic(txtFolder.Text, CStr(c.Text).Trim)
            If fp <> "" Then File.Delete(fp) : n += 1
        Next
        ResultText = "删除文件：" & n
    End Sub
End Class

''' <summary>Saves the active sheet's used range as a picture file.</summary>
Public Class SheetToPicture_Form : Inherits PicToolForm
    Public txtFile As TextBox = AddBox("保存为", Path.Combine(Path.GetTempPath(), "Sheet.png"))
    Public Sub New()
        MyBase.New("工作表转图片") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Using bmp = RenderRange(GLB.xlApp.ActiveSheet.UsedRange)
            bmp.Save(txtFile.Text, Imaging.ImageFormat.Png)
        End Using
        ResultText = txtFile.Text
    End Sub
End Class

''' <summary>Lists the sheet's pictures (name, cell, width, height in points) from the first selected cell down.</summary>
Public Class PictureInfo_Form : Inherits PicToolForm
    Public Sub New()
        MyBase.New("图片信息") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Dim first As Range = Sel.Cells(1, 1), r = 0
        For Each v In {"名称", "位置", "宽度", "高度"} : first.Offset(0, r).Value = v : r += 1 : Next
        r = 1
        For Each s As Shape In GLB.xlApp.ActiveSheet.Shapes
            first.Offset(r, 0).Value = s.Name : first.Offset(r, 1).Value = s.TopLeftCell.Address(False, False)
            first.Offset(r, 2).Value = Math.Round(s.Width, 2) : first.Offset(r, 3).Value = Math.Round(s.Height, 2) : r += 1
        Next
    End Sub
End Class

''' <summary>Draws a text watermark on the picture files of a folder (saved beside them as *_wm).</summary>
Public Class AddWaterMark_Form : Inherits PicToolForm
    Public txtFolder As TextBox = AddBox("图片文件夹"), txtMark As TextBox = AddBox("水印文字", "VelnoMex")
    Public Sub New()
        MyBase.New("添加水印") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Dim n = 0
        For Each f In Directory.GetFiles(txtFolder.Text).Where(AddressOf IsPic).ToList
            Using src As New Bitmap(f), bmp As New Bitmap(src), g = Graphics.FromImage(bmp), ft As New System.Drawing.Font("Arial", Math.Max(8, bmp.Height \ 10)), br As New SolidBrush(Color.FromArgb(128, Color.Gray))
                g.DrawString(txtMark.Text, ft, br, 5, bmp.Height - ft.Height - 5)
                bmp.Save(Path.Combine(txtFolder.Text, Path.GetFileNameWithoutExtension(f) & "_wm.png"), Imaging.ImageFormat.Png)
            End Using
            n += 1
        Next
        ResultText = "添加水印：" & n
    End Sub
End Class

''' <summary>Writes the hyperlink of each picture over the selection into the cell under its top-left corner.</summary>
Public Class ExtractPictureHyperlink_Form : Inherits PicToolForm
    Public txtOffset As TextBox = AddBox("写到右边第几列", "1")
    Public Sub New()
        MyBase.New("提取图片超链接") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Dim n = 0
        For Each s In ExcelPictureHelper.GetRangeShpList(Sel, False)
            Dim addr As String = ""
            Try
                addr = CObj(s).Hyperlink.Address
            Catch
            End Try
            If addr <> "" Then s.TopLeftCell.Offset(0, Val(txtOffset.Text)).Value = addr : n += 1
        Next
        ResultText = "提取超链接：" & n
    End Sub
End Class

''' <summary>The paste-to-cell settings (PicPasteToCell.WriteSettings) and its hotkey switch.</summary>
Public Class PicPasteToCellSetting_Form : Inherits PicToolForm
    Public cboSize As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 300}
    Public txtW As TextBox, txtH As TextBox, chkLock As CheckBox, chkResize As CheckBox, chkBorder As CheckBox, chkKey As CheckBox
    Public Sub New()
        MyBase.New("粘贴图片到单元格设置")
        PicPasteToCell.ReadSettings()
        cboSize.Items.AddRange([Enum].GetNames(GetType(ExcelPictureSizeType)))
        pnl.Controls.Add(cboSize) : cboSize.SelectedItem = PicPasteToCell.sizeType.ToString
        txtW = AddBox("固定宽度", PicPasteToCell.width) : txtH = AddBox("固定高度", PicPasteToCell.height)
        chkLock = AddCheck("锁定纵横比", PicPasteToCell.lockScale) : chkResize = AddCheck("调整单元格", PicPasteToCell.cellResize)
        chkBorder = AddCheck("显示边框", PicPasteToCell.showBoarder) : chkKey = AddCheck("启用快捷键粘贴", PicPasteToCell.ReadPasteKeyEnable())
        FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        PicPasteToCell.WriteSettings([Enum].Parse(GetType(ExcelPictureSizeType), cboSize.SelectedItem), Val(txtW.Text), Val(txtH.Text), chkLock.Checked, chkResize.Checked, chkBorder.Checked,
                                     PicPasteToCell.markPicName, PicPasteToCell.fnType, PicPasteToCell.fnDir, PicPasteToCell.numberPerRow, PicPasteToCell.row, PicPasteToCell.col)
        PicPasteToCell.WritePasteKeyEnable(chkKey.Checked)
        PicPasteToCell.Init()
    End Sub
End Class

''' <summary>One QR code of the given text (through the short-link service for long Chinese text) into the active cell.</summary>
Public Class QRGenOne_Form : Inherits PicToolForm
    Public txtText As TextBox = AddBox("内容"), txtSize As TextBox = AddBox("尺寸(像素)", "200")
    Public Sub New()
        MyBase.New("生成二维码") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Dim s = CInt(Val(txtSize.Text))
        InsertPic(GLB.xlApp.ActiveCell, SaveTemp(QrCoder.GenerateQrcode(QRCodeApiClientvb.GetQRCodeStr(txtText.Text), s, s)))
    End Sub
End Class

''' <summary>A QR code (QRCodeHelper) of each selected cell's text into the cell beside it.</summary>
Public Class QRGenList_Form : Inherits PicToolForm
    Public txtOffset As TextBox = AddBox("放在右边第几列", "1"), txtScale As TextBox = AddBox("模块像素", "4")
    Public Sub New()
        MyBase.New("批量生成二维码") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Dim n = 0
        For Each c As Range In Sel.Cells
            Dim t = CStr(c.Text)
            If t = "" Then Continue For
            Dim bmp = QRCodeHelper.GetQRScale(t, ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.BYTE, ThoughtWorks.QRCode.Codec.QRCodeEncoder.ERROR_CORRECTION.M, 0, Color.Black, Color.White, CInt(Val(txtScale.Text)), 200, 10, Nothing)
            InsertPic(c.Offset(0, Val(txtOffset.Text)), SaveTemp(bmp)) : n += 1
        Next
        ResultText = "生成二维码：" & n
    End Sub
End Class

''' <summary>Decodes the QR/bar code of a picture file into the active cell.</summary>
Public Class QRDecode_Form : Inherits PicToolForm
    Public txtFile As TextBox = AddBox("二维码图片文件")
    Public Sub New()
        MyBase.New("二维码解码") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Using bmp As New Bitmap(txtFile.Text)
            GLB.xlApp.ActiveCell.Value = QrCoder.Decode(bmp)
        End Using
    End Sub
End Class

''' <summary>A code of the chosen kind (ZXing) of each selected cell's text into the cell beside it.</summary>
Public Class QrCodeMul_ZXing_Form : Inherits PicToolForm
    Public cboType As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 300}
    Public txtW As TextBox, txtH As TextBox
    Public Sub New()
        MyBase.New("批量生成条码")
        cboType.Items.AddRange({"QR", "Code128", "Code39", "EAN8", "EAN13", "PDF417", "DataMatrix", "Aztec"}) : cboType.SelectedIndex = 0
        pnl.Controls.Add(cboType)
        txtW = AddBox("宽度(像素)", "200") : txtH = AddBox("高度(像素)", "200")
        FinishLayout()
    End Sub
    Public Function Generate(t As String) As Bitmap
        Dim w = CInt(Val(txtW.Text)), h = CInt(Val(txtH.Text))
        Select Case cboType.SelectedIndex
            Case 1 : Return QrCoder.Encode_Code_128(t, w, h, False)
            Case 2 : Return QrCoder.Encode_Code_39(t, w, h, False)
            Case 3 : Return QrCoder.Encode_EAN_8(t, w, h, False)
            Case 4 : Return QrCoder.Encode_EAN_13(t, w, h, False)
            Case 5 : Return QrCoder.GeneratePDF417(t, w, h)
            Case 6 : Return QrCoder.GenerateDataMatrix(t, w, h, ZXing.Datamatrix.Encoder.SymbolShapeHint.FORCE_NONE)
            Case 7 : Return QrCoder.Encode_AZTEC(t, w, h)
            Case Else : Return QrCoder.GenerateQrcode(t, w, h)
        End Select
    End Function
    Public Overrides Sub DoWork()
        Dim n = 0
        For Each c As Range In Sel.Cells
            If CStr(c.Text) = "" Then Continue For
            InsertPic(c.Offset(0, 1), SaveTemp(Generate(CStr(c.Text)))) : n += 1
        Next
        ResultText = "生成条码：" & n
    End Sub
End Class

''' <summary>Decodes the codes of the sheet's pictures over the selection (or of the picture files named in it) beside them.</summary>
Public Class QrDecodeMul_ZXing_Form : Inherits PicToolForm
    Public Sub New()
        MyBase.New("批量解码") : FinishLayout()
    End Sub
    Public Overrides Sub DoWork()
        Dim n = 0
        For Each c As Range In Sel.Cells
            Dim fp = CStr(c.Text).Trim
            If Not File.Exists(fp) Then Continue For
            Using bmp As New Bitmap(fp)
                c.Offset(0, 1).Value = QrCoder.Decode(bmp) : n += 1
            End Using
        Next
        If n = 0 Then
            Dim ws As Worksheet = GLB.xlApp.ActiveSheet
            For Each p In SheetPictures()
                Using ms As New MemoryStream(p.PictureData), bmp As New Bitmap(ms)
                    ws.Cells(p.MaxRow + 1, p.MaxCol + 2).Value = QrCoder.Decode(bmp) : n += 1
                End Using
            Next
        End If
        ResultText = "解码：" & n
    End Sub
End Class

''' <summary>A QR code of the text with the caption written under it, into the active cell.</summary>
Public Class QRCodeAddText : Inherits PicToolForm
    Public txtText As TextBox = AddBox("内容"), txtCaption As TextBox = AddBox("下方文字")
    Public Sub New()
        MyBase.New("二维码加文字") : FinishLayout()
    End Sub
    Public Function Generate() As Bitmap
        Dim qr = QrCoder.GenerateQrcode(txtText.Text, 200, 200)
        Dim bmp As New Bitmap(qr.Width, qr.Height + 30)
        Using g = Graphics.FromImage(bmp), f As New System.Drawing.Font("Arial", 11), sf As New StringFormat With {.Alignment = StringAlignment.Center}
            g.Clear(Color.White) : g.DrawImage(qr, 0, 0)
            g.DrawString(txtCaption.Text, f, Brushes.Black, New RectangleF(0, qr.Height, qr.Width, 30), sf)
        End Using
        Return bmp
    End Function
    Public Overrides Sub DoWork()
        InsertPic(GLB.xlApp.ActiveCell, SaveTemp(Generate()))
    End Sub
End Class

Namespace CaptureImage
    ''' <summary>Screen capture: the whole screen (or the given rectangle) onto the clipboard (and into a file when given).</summary>
    Public Class CaptureImageTool : Inherits PicToolForm
        Public txtRect As TextBox = AddBox("区域 x,y,宽,高 (空=全屏)"), txtFile As TextBox = AddBox("同时保存为(可空)")
        Public Sub New()
            MyBase.New("截图") : FinishLayout()
        End Sub
        Public Overrides Sub DoWork()
            Dim r = Screen.PrimaryScreen.Bounds
            If txtRect.Text <> "" Then
                Dim v = txtRect.Text.Split(","c).Select(Function(x) CInt(Val(x))).ToArray
                r = New Rectangle(v(0), v(1), v(2), v(3))
            End If
            Using bmp As New Bitmap(r.Width, r.Height), g = Graphics.FromImage(bmp)
                ' The windows under this one repaint before the screen is copied.
                Me.Hide() : Global.System.Windows.Forms.Application.DoEvents() : Threading.Thread.Sleep(200) : Global.System.Windows.Forms.Application.DoEvents()
                g.CopyFromScreen(r.Location, Point.Empty, r.Size)
                Clipboard.SetImage(bmp)
                If txtFile.Text <> "" Then bmp.Save(txtFile.Text, Imaging.ImageFormat.Png)
            End Using
        End Sub
    End Class
End Namespace
