' Lets the user collect invoice images from files, PDFs, TIFFs or the clipboard, recognises each
' one through Invoice.InvoiceOCR and writes the results to a new sheet of the active Excel
' workbook. BtnOK_Click runs on the UI thread: it encodes every image as a JPEG base64 data URI,
' checks the balance against a per-image estimate and asks for confirmation. It then packs
' everything into an ocrVar and starts BackgroundWorker1. DoWork calls DoOCRInvoice, which reports
' progress through ProgressChanged and calls WriteToExcel, and RunWorkerCompleted re-enables the
' buttons. errimgs and mAppCode are fields shared between the UI-thread code and the worker.
Imports NewMem
Imports VelnoMex.Utils
Imports VelnoMex.Component
Imports VelnoMex.Constant.GLB
Imports System.IO
Imports System.ComponentModel
Imports Microsoft.Office.Interop

Public Class VATInvoiceForm
    Public Sub New()

        ' 调用 InitializeComponent()
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub
    Dim errMsg As String = ""
    ''' <summary>
    ''' 保存处理失败的图片的序号
    ''' </summary>
    Dim errimgs As String = ""

    ''' <summary>
    ''' DoOCRInvoice passes this value to every OCR call, and BtnOK_Click passes it to
    ''' GetAppCodeAndCost_VATInvoice before the worker starts and shows it as the error text when
    ''' that call fails.
    ''' </summary>
    Private mAppCode As String = "YOUR_APP_CODE"


    ''' <summary>
    ''' Carries one run's input from the UI thread to the worker as the RunWorkerAsync argument, so
    ''' the worker does not read the form's controls.
    ''' </summary>
    Private Class ocrVar
        Public imgBase64s As New List(Of String)     '  如果是PDF，可能是多个页面。此时，一个文件，对应多个图片式数据
        Public imgExt As String = "Jpeg"     ' 图片类型，默认为Jpeg
        Public invoiceType As String = "normal"
        ''' <summary>
        ''' Captured on the UI thread just before the worker starts, so results go to the workbook
        ''' that was active when OK was pressed.
        ''' </summary>
        Public curWb As Excel.Workbook = Nothing
    End Class


    Private Sub BtnSelectImg_Click(sender As Object, e As EventArgs) Handles BtnSelectImg.Click
        ' With Resume Next, a file that fails to load skips only that statement and the remaining
        ' files are still added.
        On Error Resume Next

        Dim fBrowser As New OpenFileDialog
        fBrowser.Title = "请选择文件"
        fBrowser.Filter = "支持文件(*.png;*.jpg;*.jpeg;*.gif;*.bmp;*.pdf;*.tif;*.tiff;)|*.png;*.jpg;*.jpeg;*.gif;*.bmp;*.pdf;*.tif;*.tiff;|所有文件(*.*)|*.*"
        fBrowser.Multiselect = True
        If fBrowser.ShowDialog <> DialogResult.OK Then
            Exit Sub
        End If

        Dim imgList As List(Of String) = fBrowser.FileNames.ToList
        For Each P As String In imgList
            ' The extension is lower-cased so ".PDF" also matches; any extension not matched here,
            ' including files picked under the all-files filter, goes to AddImage.
            If IO.Path.GetExtension(P).ToLowerInvariant() = ".pdf" Then    '  判断文件后缀
                ImageSelectCtl1.AddPdf(P)
            Else
                If IO.Path.GetExtension(P).ToLowerInvariant() = ".tif" Or IO.Path.GetExtension(P).ToLowerInvariant() = ".tiff" Then    '  判断文件后缀
                    ImageSelectCtl1.AddTif(P)
                Else
                    ImageSelectCtl1.AddImage(P)
                End If
            End If
        Next
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click

        Dim ocrArgs As New ocrVar

        Dim imgL As List(Of Image) = ImageSelectCtl1.GetImages
        ' Reset on each click; it collects 1-based positions such as "2;5;", which later appear in
        ' the status bar.
        errimgs = ""
        For Each img As Image In imgL
            If img Is Nothing Then Continue For
            Dim imgStr As String = ImgToBase64String(img)
            If String.IsNullOrEmpty(imgStr) Then
                ' IndexOf returns the first matching position, so the third image failing adds
                ' "3;".
                errimgs = errimgs & CStr(imgL.IndexOf(img) + 1) & ";"
            Else
                ' The prefix always says Jpeg because ImgToBase64String always encodes as JPEG,
                ' whatever the source format was.
                ocrArgs.imgBase64s.Add("data:image/Jpeg;base64," & imgStr)
            End If
        Next
        ' If neither button is checked, the "normal" default from ocrVar stays.
        If RadioButton1.Checked = True Then
            ocrArgs.invoiceType = "roll"
        ElseIf RadioButton2.Checked = True Then
            ocrArgs.invoiceType = "normal"
        End If

        ToolStripStatusLabel1.Text = "正在检查余额"
        Refresh()
        Dim gol As Double
        Dim err As String = ""
        If Not UserGoldPanel1.DoGetGold(gol, err) Then
            CommHelper.MSGTT("获取财富值出错了：" & err, MsgBoxStyle.Information, "数据工具箱")
            Exit Sub
        Else
            ToolStripStatusLabel1.Text = "正在统计图片个数"
            Refresh()

            Dim imgC As Integer = ocrArgs.imgBase64s.Count
            ' The count is zero when nothing was selected or every image failed to encode; in the
            ' second case the status shows the failed positions without the trailing ";", e.g.
            ' "2;5;" becomes "2;5".
            If imgC = 0 Then
                CommHelper.MSGTT("图片个数不能为0", MsgBoxStyle.Information, "数据工具箱")
                If Not String.IsNullOrEmpty(errimgs) Then
                    ToolStripStatusLabel1.Text = "第" & errimgs.TrimEnd(";") & "张图片，转码失败！"
                    Refresh()
                End If
                Exit Sub
            End If
            ' 0.06 per image, rounded to 3 decimals: 7 images give 0.42. Both invoice types use
            ' the same rate, so each branch yields the same value.
            Dim estimateCost As Double = Math.Round(imgC * 0.06, 3)
            If RadioButton1.Checked = True Then
                estimateCost = Math.Round(imgC * 0.06, 3)
            Else
                If RadioButton2.Checked = True Then
                    estimateCost = Math.Round(imgC * 0.06, 3)
                End If
            End If


            ' The balance is checked before the confirmation prompt, so the user is never asked to
            ' confirm a run they cannot pay for.
            If estimateCost > gol Then
                CommHelper.MSGTT("财富值不足。本次增值税发票识别需要财富值:" & estimateCost & ", 总计" & imgC & "个图片", MsgBoxStyle.Information, "数据工具箱")
                Exit Sub
            End If
            If CommHelper.MSGTT("本次识别预计支出财富值:" & estimateCost & ", 总计" & imgC & "个图片" & vbCrLf &
                                "是否继续？", MsgBoxStyle.YesNo, "数据工具箱") = MsgBoxResult.No Then
                Exit Sub
            End If
            ' The worker only starts when this call succeeds, because every OCR call in
            ' DoOCRInvoice uses mAppCode.
            If Not VipGolden.GetAppCodeAndCost_VATInvoice(gol, estimateCost, imgC, mAppCode) Then
                CommHelper.MSGTT("出错了：" & mAppCode, MsgBoxStyle.Information, "数据工具箱")
                Exit Sub
            End If
            ocrArgs.curWb = xlApp.ActiveWorkbook
            ' Both buttons stay disabled until RunWorkerCompleted, which blocks a second
            ' RunWorkerAsync on a busy worker and closing the form mid-run.
            BtnOK.Enabled = False
            BtnCancel.Enabled = False
            BackgroundWorker1.RunWorkerAsync(ocrArgs)
        End If

    End Sub

    ''' <summary>
    ''' 粘贴
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub BtnPasteImg_Click(sender As Object, e As EventArgs) Handles BtnPasteImg.Click
        On Error Resume Next

        Dim iData As IDataObject = Clipboard.GetDataObject()
        '检查Clipboard上是否有位图
        If iData.GetDataPresent(DataFormats.Bitmap) Then

            Dim b As System.Drawing.Bitmap

            ' A bitmap on the clipboard takes priority, and the file list is only read when no
            ' bitmap is present.
            b = iData.GetData(DataFormats.Bitmap)

            ImageSelectCtl1.AddImage(b)
        ElseIf iData.GetDataPresent(DataFormats.FileDrop) Then
            Dim files As String() = CType(iData.GetData(DataFormats.FileDrop), String())
            For Each ff As String In files
                ' Unlike the file dialog, pasted files with any other extension are silently
                ' ignored.
                Select Case IO.Path.GetExtension(ff).ToLower
                    Case ".png", ".jpg", ".jpeg", ".gif", ".bmp"
                        ImageSelectCtl1.AddImage(ff)
                    Case ".pdf"
                        ImageSelectCtl1.AddPdf(ff)
                    Case ".tif", ".tiff"
                        ImageSelectCtl1.AddTif(ff)
                End Select
            Next
        End If


    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next
        ' The argument is the ocrVar built in BtnOK_Click and the sender is BackgroundWorker1,
        ' which DoOCRInvoice needs for ReportProgress.
        Dim ocrArgs As ocrVar = TryCast(e.Argument, ocrVar)
        Dim bw As BackgroundWorker = TryCast(sender, BackgroundWorker)
        DoOCRInvoice(ocrArgs, bw)
    End Sub


    Private Sub BackgroundWorker1_ProgressChanged(sender As System.Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' DoOCRInvoice only reports values from 1 to 100.
        ToolStripProgressBar1.Value = e.ProgressPercentage
        ' DoOCRInvoice always passes a string as UserState.
        ToolStripStatusLabel1.Text = e.UserState.ToString
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork returns; RefreshGold shows the balance after this run's
    ''' charges.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Try
            BtnOK.Enabled = True
            BtnCancel.Enabled = True
            UserGoldPanel1.RefreshGold()
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' 发票识别
    ''' </summary>
    ''' <param name="ocrArgs"></param>
    ''' <param name="bw"></param>
    Private Sub DoOCRInvoice(ByVal ocrArgs As ocrVar, ByVal bw As BackgroundWorker)
        ' Sends one image per call, in order, so resultList matches the image order. A failed
        ' recognition is still stored, as a result whose IsSuccess is False, and WriteToExcel
        ' turns it into a message row.
        On Error Resume Next
        ' Counts every call, successful or not, so the reported cost is calls times 0.06.
        Dim iTotalCount As Integer = 0  ''这个是统计实际支付财富值
        Dim iCurrent As Integer = 0     ''这个是显示处理进度
        Dim iNeedDo As Integer = ocrArgs.imgBase64s.Count


        Dim resultList As New List(Of Invoice.ResultModel)
        Dim resServiceId As String = " "
        For Each imgBase64 As String In ocrArgs.imgBase64s
            iCurrent = iCurrent + 1
            ' With 4 images the third report is 75 and the last is 100; 99 and then 100 follow
            ' again around the sheet write.
            bw.ReportProgress(CInt(iCurrent / iNeedDo * 100), "正在解析第" & iCurrent & "/" & iNeedDo & "个图片")

            Dim res As Invoice.ResultModel = Invoice.InvoiceOCR.GetInfo(mAppCode, imgBase64, "", "1", ocrArgs.invoiceType, "")
            iTotalCount = iTotalCount + 1
            resultList.Add(res)
        Next
        ' Only used in the final status text; the cost shown is recomputed from the call count.
        Dim realCost As Double = GetNeedCost(iTotalCount)
        Dim costStr As String = "实际支付财富值：" & realCost.ToString
        bw.ReportProgress(99, "正在写入工作表")
        ' BtnOK_Click refuses to start with zero images, so this list normally has one entry per
        ' image.
        If resultList.Count > 0 Then
            WriteToExcel(ocrArgs.curWb, resultList)
        End If

        ' The final text joins the cost, resServiceId (a single space) and the raw errimgs string
        ' such as "2;5;".
        bw.ReportProgress(100, "完成 " & costStr & resServiceId & errimgs)
    End Sub

    Private Sub WriteToExcel(ByVal wb As Excel.Workbook, ByVal invoiceList As List(Of Invoice.ResultModel))
        On Error Resume Next

        Dim ws As Excel.Worksheet
        Dim curRow As Integer = 1
        If invoiceList.Count > 0 Then
            ' Adds the sheet after the last existing sheet; the first argument (Before) is left
            ' empty.
            ws = wb.Worksheets.Add(, wb.Worksheets(wb.Worksheets.Count))
            ws.Name = WorkSheetHelper.GetNearlyValidWsName(wb, "发票信息")
        Else
            Exit Sub
        End If

        '预处理数据 因为增值税发票可能包含多个明细行
        For Each inv As Invoice.ResultModel In invoiceList
            ' This first pass only sizes the array: an invoice with no data or no line items still
            ' counts one row.
            If inv Is Nothing Then Continue For
            ' curRow starts at 1 for the header row and gains one row per line item, at least one per invoice.
            curRow += Math.Max(1, If(inv.data.commodityName?.Count, 0))
        Next

        ' VB upper bounds are inclusive, giving curRow+1 rows by 44 columns. For two invoices with
        ' 3 and 0 items, curRow is 1+3+1=5, so rows 0..5 exist, rows 0..4 are filled and row 5
        ' stays empty.
        Dim data(curRow, 43) As Object
        ''Line1
        data(0, 0) = "发票代码"
        data(0, 1) = "发票号码"
        data(0, 2) = "购方企业名称"
        data(0, 3) = "购方税号"
        data(0, 4) = "销方企业名称"
        data(0, 5) = "销方税号"
        data(0, 6) = "购方开户行及账号"
        data(0, 7) = "购方地址电话"
        data(0, 8) = "销方开户行及账号"
        data(0, 9) = "销方地址电话"
        data(0, 10) = "备注"
        data(0, 11) = "机打号码（增值税卷票专有）"
        data(0, 12) = "是否代开"
        data(0, 13) = "市"
        data(0, 14) = "省"
        data(0, 15) = "发票代码辅助校验码"
        data(0, 16) = "校验码"
        data(0, 17) = "电子支付标识（区块链发票专有）"
        data(0, 18) = "联次信息"
        data(0, 19) = "发票号码辅助校验码"
        data(0, 20) = "发票类型"
        data(0, 21) = "开票人"
        data(0, 22) = "收款人"
        data(0, 23) = "复核人"
        data(0, 24) = "密码区"
        data(0, 25) = "价税合计（大写）"
        data(0, 26) = "价税合计（小写）"
        data(0, 27) = "合计金额"
        data(0, 28) = "合计税额"
        data(0, 29) = "发票名称"
        data(0, 30) = "机器编号"
        data(0, 31) = "开票日期"
        data(0, 32) = "商品名称"
        data(0, 33) = "规格"
        data(0, 34) = "单位"
        data(0, 35) = "数量"
        data(0, 36) = "单价"
        data(0, 37) = "金额"
        data(0, 38) = "税率"
        data(0, 39) = "税额"
        data(0, 40) = "车牌号（通行费增值税）"
        data(0, 41) = "通行日期起（通行费增值税）"
        data(0, 42) = "通行日期止（通行费增值税）"
        data(0, 43) = "通行类型（通行费增值税）"

        ' From here curRow is the index of the last filled data row, with row 0 holding the
        ' headers.
        curRow = 0
        For Each inv As Invoice.ResultModel In invoiceList
            If inv.IsSuccess = False Then
                ' A failed invoice puts its message in column A of its own row.
                data(curRow + 1, 0) = inv.msg
                curRow += 1
            Else
                data(curRow + 1, 0) = inv.data.invoiceCode  ' 发票代码
                data(curRow + 1, 1) = inv.data.invoiceNum   ' 发票号码
                data(curRow + 1, 2) = inv.data.purchaserName    ' 购方企业名称
                data(curRow + 1, 3) = inv.data.purchaserRegisterNum    ' 购方税号
                data(curRow + 1, 4) = inv.data.sellerName   ' 销方企业名称
                data(curRow + 1, 5) = inv.data.sellerRegisterNum   ' 销方税号
                data(curRow + 1, 6) = inv.data.purchaserBank    ' 购方开户行及账号
                data(curRow + 1, 7) = inv.data.purchaserAddress   ' 购方地址电话
                data(curRow + 1, 8) = inv.data.sellerBank    ' 销方开户行及账号
                data(curRow + 1, 9) = inv.data.sellerAddress   ' 销方地址电话
                data(curRow + 1, 10) = inv.data.remarks    ' 备注
                data(curRow + 1, 11) = inv.data.machineNum    ' 机打号码（增值税卷票专有）
                data(curRow + 1, 12) = inv.data.agent    ' 是否代开
                data(curRow + 1, 13) = inv.data.city    ' 市
                data(curRow + 1, 14) = inv.data.province    ' 省
                data(curRow + 1, 15) = inv.data.invoiceCodeConfirm    ' 发票代码辅助校验码
                data(curRow + 1, 16) = inv.data.checkCode    ' 校验码
                data(curRow + 1, 17) = inv.data.onlinePay    ' 电子支付标识（区块链发票专有）
                data(curRow + 1, 18) = inv.data.sheetNum    ' 联次信息
                data(curRow + 1, 19) = inv.data.invoiceNumConfirm    ' 发票号码辅助校验码
                data(curRow + 1, 20) = inv.data.invoiceType    ' 发票类型
                data(curRow + 1, 21) = inv.data.noteDrawer    ' 开票人
                data(curRow + 1, 22) = inv.data.payee    ' 收款人
                data(curRow + 1, 23) = inv.data.checker    ' 复核人
                data(curRow + 1, 24) = inv.data.password    ' 密码区
                data(curRow + 1, 25) = inv.data.amountInWords    ' 价税合计（大写）
                data(curRow + 1, 26) = inv.data.amountInFiguers    ' 价税合计（小写）
                data(curRow + 1, 27) = inv.data.totalAmount    ' 合计金额
                data(curRow + 1, 28) = inv.data.totalTax    ' 合计税额
                data(curRow + 1, 29) = inv.data.invoiceTypeOrg    ' 发票名称
                data(curRow + 1, 30) = inv.data.machineCode    ' 机器编号
                data(curRow + 1, 31) = inv.data.invoiceDate    ' 开票日期

                ' The first item shares a row with the invoice's header columns, because curRow is
                ' increased before writing; each further item goes on the next row with those
                ' columns blank.
                For Each commodityNameD As Invoice.DataItemModel In inv.data.commodityName

                    curRow += 1
                    ' row is the item's 1-based position, used to pick the matching entry from
                    ' each parallel commodity list; ?.word leaves a cell empty when that entry is
                    ' Nothing.
                    Dim idx As Integer = CInt(commodityNameD.row)
                    data(curRow, 32) = commodityNameD.word    ' 商品名称
                    data(curRow, 33) = inv.data.commodityType(idx - 1)?.word       ' 规格
                    data(curRow, 34) = inv.data.commodityUnit(idx - 1)?.word       ' 单位
                    data(curRow, 35) = inv.data.commodityNum(idx - 1)?.word    '数量
                    data(curRow, 36) = inv.data.commodityPrice(idx - 1)?.word   '单价
                    data(curRow, 37) = inv.data.commodityAmount(idx - 1)?.word   '金额
                    data(curRow, 38) = inv.data.commodityTaxRate(idx - 1)?.word   '税率
                    data(curRow, 39) = inv.data.commodityTax(idx - 1)?.word       ' 税额
                    data(curRow, 40) = inv.data.commodityPlateNum(idx - 1)?.word      ' 车牌号（通行费增值税）
                    data(curRow, 41) = inv.data.commodityStartDate(idx - 1)?.word     ' 通行日期起（通行费增值税）
                    data(curRow, 42) = inv.data.commodityEndDate(idx - 1)?.word      ' 通行日期止（通行费增值税）
                    data(curRow, 43) = inv.data.commodityVehicleType(idx - 1)?.word     '通行类型（通行费增值税）
                Next
                ' An invoice without line items still takes its own row.
                If If(inv.data.commodityName?.Count, 0) = 0 Then curRow += 1
            End If
        Next
        Dim rng0 As Excel.Range = ws.Range("A1")
        ' Covers the whole array, including any empty trailing row.
        Dim rngN As Excel.Range = rng0.Resize(UBound(data, 1) + 1, 44)
        Backup.Backup_RngValue(rngN)
        With rng0.Resize(UBound(data, 1) + 1, 44)
            ' Text format is set before the values are assigned, so codes with leading zeros, long
            ' numbers and dates stay exactly as recognised.
            .NumberFormat = "@"
            ' A single assignment of the 2D array writes every cell in one call.
            .Value = data
        End With
    End Sub

    ''' <summary>
    ''' Encodes the image as JPEG in memory and returns its base64 text; any exception returns "",
    ''' which BtnOK_Click records as a failed position.
    ''' </summary>
    Function ImgToBase64String(bmp As Bitmap) As Object
        Try
            Dim ms As New MemoryStream
            bmp.Save(ms, Imaging.ImageFormat.Jpeg)
            ' Length-1 as the upper bound gives exactly Length bytes, and Position must go back to
            ' 0 because Save leaves it at the end.
            Dim arr(ms.Length - 1) As Byte
            ms.Position = 0
            ms.Read(arr, 0, ms.Length)
            ms.Close()
            ImgToBase64String = Convert.ToBase64String(arr)
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' A count of zero or less costs 0; otherwise it costs 0.06 per call rounded to 3 decimals,
    ''' e.g. 5 gives 0.3, with 0.001 as the floor if rounding ever produced 0.
    ''' </summary>
    Private Function GetNeedCost(ByVal count As Integer) As Double
        On Error Resume Next

        If count <= 0 Then
            Return 0
        Else
            Dim TotalCost As Double = Math.Round(count * 0.06, 3)
            If TotalCost <= 0 Then
                TotalCost = 0.001  '''最低1厘
            End If
            Return TotalCost
        End If

    End Function
End Class
