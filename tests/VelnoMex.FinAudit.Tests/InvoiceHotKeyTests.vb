Imports System.Windows.Forms
Imports Xunit
Imports VelnoMex.FinAudit
Imports VelnoMex.Component
Imports Excel = Microsoft.Office.Interop.Excel

Public Class InvoiceHotKeyTests

    ''' <summary>Runs act; each message box it shows is answered Yes (or closed when it has no Yes).</summary>
    Private Shared Sub AnsweringYes(act As Action)
        Dim answer As EventHandler = Sub(s, e)
                                         For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                             If Not f.GetType().Name.Contains("MessageBox") Then Continue For
                                             Dim yes = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.DialogResult = DialogResult.Yes)
                                             If yes IsNot Nothing Then yes.PerformClick() Else f.Close()
                                         Next
                                     End Sub
        AddHandler Application.Idle, answer
        Try
            act()
        Finally
            RemoveHandler Application.Idle, answer
        End Try
    End Sub

    <Fact>
    Public Sub VatInvoiceOcrStopsUnpaidAndFillsTheSheetOncePaid()
        Dim ws = NewSheet()
        Dim wb As Excel.Workbook = ws.Parent
        Sel(ws.Range("A1"))
        ' A roll invoice's QR code: kind 11, code, number, amount, date, check code.
        Dim png = IO.Path.Combine(IO.Path.GetTempPath(), "vmx-invoice-" & Guid.NewGuid().ToString("N") & ".png")
        Dim qr As New ZXing.BarcodeWriter With {.Format = ZXing.BarcodeFormat.QR_CODE, .Options = New ZXing.Common.EncodingOptions With {.Width = 300, .Height = 300}}
        qr.Write("01,11,044031900111,12345678,88.50,20240105,12345678901234567890,ABCD").Save(png)
        NewMem.LoginHelper.Login("fin-test", "pw")
        Using gold As New NewMem.VipGoldenServer(18781), ocr As New Invoice.OcrServer(18782)
            Try
                Plugin().Btn_Action("btnInvoice_act", New Ctl("btn_VATInvoice"))
                Dim f = Application.OpenForms.OfType(Of VATInvoiceForm)().Single()
                Ctl(Of ImageSelect)(f, "ImageSelectCtl1").AddImage(png)
                ' Unpaid: the balance check stops it, nothing is charged or written.
                NewMem.UserGoldPanel.Balance = 0
                AnsweringYes(Sub() Click(f, "BtnOK"))
                Assert.Equal(1, wb.Worksheets.Count)
                ' Refused by the billing server itself, the reason it gives is what the form shows.
                Dim reason = ""
                Assert.False(VipGolden.GetAppCodeAndCost_VATInvoice(0, 0.06, 1, reason))
                Assert.Equal("财富值不足", reason)
                ' Paid by the test: charged 0.06, the OCR service reads the invoice into a new sheet.
                NewMem.UserGoldPanel.Balance = 1
                AnsweringYes(Sub()
                                 Click(f, "BtnOK")
                                 Dim t = Date.Now
                                 Do Until Ctl(Of Button)(f, "BtnOK").Enabled OrElse (Date.Now - t).TotalSeconds > 30
                                     Application.DoEvents()
                                     Threading.Thread.Sleep(20)
                                 Loop
                             End Sub)
                f.Close()
                Assert.Equal(0.94, NewMem.UserGoldPanel.Balance, 6)
                Dim res As Excel.Worksheet = wb.Worksheets(wb.Worksheets.Count)
                Assert.Equal("发票信息", res.Name)
                Assert.Equal("044031900111", CStr(res.Range("A2").Value))
                Assert.Equal("12345678", CStr(res.Range("B2").Value))
                Assert.Equal("机打号码（增值税卷票专有）", CStr(res.Range("L1").Value))
                Assert.Equal("12345678", CStr(res.Range("L2").Value))
                Assert.Equal("20240105", CStr(res.Range("AF2").Value))
            Finally
                NewMem.UserGoldPanel.Balance = 0
                NewMem.LoginHelper.Logout()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VatInvoicePicksAnUpperCasePdfAsPdfPages()
        NewSheet()
        Dim pdf = IO.Path.Combine(IO.Path.GetTempPath(), "vmx-scan-" & Guid.NewGuid().ToString("N") & ".PDF")
        IO.File.WriteAllText(pdf, "%PDF-1.4" & vbLf & "1 0 obj << /Type /Page >> endobj" & vbLf & "%%EOF")
        ' Mono's open-file dialog: the path typed into its file-name box, then Open.
        Dim pick As EventHandler = Sub(s, e)
                                       For Each d In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "DialogForm").ToList()
                                           Dim all As Func(Of Control, IEnumerable(Of Control)) = Nothing
                                           all = Function(c) c.Controls.Cast(Of Control)().SelectMany(Function(k) {k}.Concat(all(k)))
                                           all(d).OfType(Of ComboBox)().First(Function(b) b.GetType() Is GetType(ComboBox) AndAlso b.DropDownStyle = ComboBoxStyle.DropDown).Text = pdf
                                           d.AcceptButton.PerformClick()
                                       Next
                                   End Sub
        Using f As New VATInvoiceForm
            f.Show()
            AddHandler Application.Idle, pick
            Try
                Click(f, "BtnSelectImg")
            Finally
                RemoveHandler Application.Idle, pick
            End Try
            ' The one page, through the PDF loader (the picture loader cannot read a PDF).
            Assert.Equal(1, Ctl(Of ImageSelect)(f, "ImageSelectCtl1").GetImages().Count)
        End Using
    End Sub

    ''' <summary>Delivers the hotkey message for name to the add-in's hotkey window, as Windows would.</summary>
    Private Shared Sub PressHotKey(name As String)
        Dim dlg As Form = GetType(HotKeyManager).GetField("hotKeyDispatchDlg", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
        Dim m = Message.Create(IntPtr.Zero, &H312, New IntPtr(HotKeyManager.GetHotKey(name).id), IntPtr.Zero)
        dlg.GetType().GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(dlg, {m})
    End Sub

    <Fact>
    Public Sub CtrlQAndCtrlDReachThePluginFromTheAddInsHotKeyWindow()
        Dim ws = NewSheet()
        ws.Range("A1").Value = 0.25
        ws.Range("A1").NumberFormat = "0.00%"
        ' The add-in's start (ThisAddIn): hotkeys read, the hotkey window shown; the two switched on as
        ' the hotkey settings do, under the plug-in's own names.
        HotKeyManager.Init()
        HotKeyManager.SetEnable(HighLightArea.FunName, True)
        HotKeyManager.SetEnable(PasteNumFmt.FunName, True)
        Try
            ' Under Mono user32's RegisterHotKey is missing: showing the window fails (the add-in's start
            ' goes on past it, On Error Resume Next); the window and its handler stand.
            HotKeyManager.StartWatch()
        Catch ex As ObjectDisposedException
        End Try
        Try
            Assert.Equal("Ctrl+Q", KeyCombine.ToText(HotKeyManager.GetHotKey(HighLightArea.FunName).kc), ignoreCase:=True)
            Assert.Equal("Ctrl+D", KeyCombine.ToText(HotKeyManager.GetHotKey(PasteNumFmt.FunName).kc), ignoreCase:=True)
            Assert.False(VelnoMex.Constant.PluginInvoker.IsLoaded("VelnoMex.FinAudit.dll", "VelnoMex.FinAudit.Main"))
            ' Each message goes through 010's handler to PluginInvoker and the plug-in's HotKey_Action.
            Sel(ws.Range("B2:C3"))
            PressHotKey(HighLightArea.FunName)
            Assert.True(VelnoMex.Constant.PluginInvoker.IsLoaded("VelnoMex.FinAudit.dll", "VelnoMex.FinAudit.Main"))
            ws.Range("A1").Copy()
            Sel(ws.Range("E5"))
            PressHotKey(PasteNumFmt.FunName)
            ' The tools first ask user32 whether Excel's window is the active one: with no window shown (Hwnd 0)
            ' none is active (under Mono the stand-in stubs/User32).
            Assert.Equal(HighLightArea.hlColor, CLng(ws.Range("B2:C3").Interior.Color))
            Assert.Equal(0.25, CDbl(ws.Range("E5").Value))
            Assert.Equal("0.00%", CStr(ws.Range("E5").NumberFormat))
        Finally
            HotKeyManager.SetEnable(HighLightArea.FunName, False)
            HotKeyManager.SetEnable(PasteNumFmt.FunName, False)
            HotKeyManager.StopWatch()
            ' Under Mono the window that failed in Show leaves messages queued that end the next modal loop;
            ' they are handled here, before the next test opens a dialog.
            Application.DoEvents()
        End Try
    End Sub

    <Fact>
    Public Sub SettingsCentreSavesTheNumberFormatsTheFormatToolsApply()
        Dim ws = NewSheet()
        ws.Range("A1").Value = 1234.5
        Plugin().Btn_Action("btn_AuditHelp_act", New Ctl("btn_Audit_SettingCenter"))
        Dim f = Application.OpenForms.OfType(Of AuditSetting_Form)().Single()
        Ctl(Of TextBox)(f, "TextBoxfmt2").Text = "#,##0.0"
        Dismissing(Sub() Click(f, "Button2"))
        f.Close()
        Sel(ws.Range("A1"))
        Audit("btn_FormatNum_currence")
        Assert.Equal("#,##0.0", CStr(ws.Range("A1").NumberFormat))
    End Sub
End Class
