' Compares two worksheets cell by cell and writes their differences to a report sheet in the
' active workbook. Loading the form lists every open workbook of GLB.xlApp in two workbook
' dropdowns. Picking a workbook fills its sheet dropdown. Button1 reads both sheets' used ranges
' into address-keyed dictionaries, writes the header through WriteTitle, then makes two passes:
' first over the first sheet's cells, then over cells found only in the second. Each difference
' becomes one report row from row 7, with hyperlinks built by GetWorkSheet_LnkString.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant
Imports VelnoMex.FinAudit.Audit
Imports VelnoMex.Utils
Imports System.Object


Public Class WsComp_Form

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub SameOnly_Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitAllWs()
    End Sub

    Private Sub InitAllWs()
        ' Errors here are skipped statement by statement, so a workbook that cannot be read simply
        ' adds no name.
        On Error Resume Next
        cmbWb1.Items.Clear()
        cmbWb2.Items.Clear()
        cmbWs1.Items.Clear()
        cmbWs2.Items.Clear()

        cmbWb1.DropDownStyle = ComboBoxStyle.DropDownList
        cmbWb2.DropDownStyle = ComboBoxStyle.DropDownList
        cmbWs1.DropDownStyle = ComboBoxStyle.DropDownList
        cmbWs2.DropDownStyle = ComboBoxStyle.DropDownList
        Dim wb As Workbook
        For Each wb In GLB.xlApp.Workbooks
            cmbWb1.Items.Add(wb.Name)
            cmbWb2.Items.Add(wb.Name)
        Next
        If cmbWb1.Items.Count < 1 Then Exit Sub
        ' Setting Text on a DropDownList combo selects the matching item, which raises
        ' SelectedIndexChanged and fills the sheet dropdown for that workbook.
        cmbWb1.Text = cmbWb1.Items(0)
        cmbWb2.Text = cmbWb2.Items(0)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' With Resume Next, a failed Workbooks or Worksheets lookup below leaves ws0 or ws1 as
        ' Nothing instead of throwing, which is why the Nothing checks follow.
        On Error Resume Next
        lbl_stat.Text = "开始.."
        prcBar.Value = 0
        If cmbWs1.Text = "" Or cmbWs2.Text = "" Then
            CommHelper.MSGTT("请先选择要比较的两张工作表", MsgBoxStyle.OkOnly, "Contoso")
            Exit Sub
        End If
        ' The "[workbook]sheet" form is the key GetWorkSheet_LnkString matches against, for
        ' example "[Book1.xlsx]Sheet1".
        Dim NU0 As String = "[" + cmbWb1.Text + "]" + cmbWs1.Text
        Dim NU1 As String = "[" + cmbWb2.Text + "]" + cmbWs2.Text
        Dim ws0 As Worksheet = GLB.xlApp.Workbooks(cmbWb1.Text).Worksheets(cmbWs1.Text)
        Dim ws1 As Worksheet = GLB.xlApp.Workbooks(cmbWb2.Text).Worksheets(cmbWs2.Text)
        If ws0 Is Nothing Then
            CommHelper.MSGTT("找不到工作表:" + cmbWs1.Text, MsgBoxStyle.OkOnly, "Contoso")
            Exit Sub
        End If
        If ws1 Is Nothing Then
            CommHelper.MSGTT("找不到工作表:" + cmbWs2.Text, MsgBoxStyle.OkOnly, "Contoso")
            Exit Sub
        End If
        Dim LinkAddr0 As String = Me.GetWorkSheet_LnkString(NU0)
        Dim LinkAddr1 As String = Me.GetWorkSheet_LnkString(NU1)
        Dim HighLight As Boolean = CheckBox1.Checked
        Dim InsertComment As Boolean = CheckBox2.Checked

        lbl_stat.Text = "创建报告表.."
        prcBar.Value = 10
        Dim Audit_ws As Worksheet = Nothing
        ' The report sheet is looked up in the active workbook, which need not be either of the
        ' compared workbooks.
        For Each ws As Worksheet In GLB.xlApp.ActiveWorkbook.Worksheets
            If ws.Name = "比较结果报告" Then
                Audit_ws = ws
                Exit For
            End If
        Next
        If Audit_ws Is Nothing Then
            With GLB.xlApp.ActiveWorkbook
                ' Passing Missing for Before and the last sheet for After appends the new report
                ' sheet at the end.
                Audit_ws = .Worksheets.Add(System.Reflection.Missing.Value, .Worksheets(.Worksheets.Count))
                Audit_ws.Name = "比较结果报告"
            End With
        End If
        If Audit_ws Is Nothing Then
            CommHelper.MSGTT("无法创建报告表:比较结果报告", MsgBoxStyle.OkOnly, "Contoso")
            Exit Sub
        End If
        Audit_ws.Activate()
        ' An empty sheet's UsedRange is the single cell A1, so a count of 2 or more is treated as
        ' existing data that needs confirmation before clearing.
        If Audit_ws.UsedRange.Cells.Count >= 2 Then
            If MsgBox("比较结果报告表中发现用户数据，是否继续？ 继续将删除此表数据", vbYesNo, "是否继续") = MsgBoxResult.No Then
                Exit Sub
            Else
                Audit_ws.UsedRange.Clear()
            End If
        End If
        Call Me.WriteTitle(Audit_ws, NU0, NU1)
        lbl_stat.Text = "查找不同.."
        prcBar.Value = 20

        Dim rngInfos0 As New RangeInfos, rngInfos1 As New RangeInfos

        ' Each RangeInfos fills m_dic, mapping a cell address to its value and formula. The passes
        ' below depend on both sheets using the same address form so that keys match across
        ' sheets.
        rngInfos0.ReadRange_ExcepNull(ws0.UsedRange)
        rngInfos1.ReadRange_ExcepNull(ws1.UsedRange)

        Dim iRow As Long = 0, rngM As Range

        rngM = Audit_ws.Range("A7")
        Dim vtx As _RangeInfo, vt As KeyValuePair(Of String, _RangeInfo)
        Dim addr As String, rn As _RangeInfo
        For Each vt In rngInfos0.m_dic
            addr = vt.Key
            vtx = vt.Value
            If rngInfos1.m_dic.ContainsKey(addr) Then
                rn = rngInfos1.m_dic(addr)
                ' A shared address is reported when either its value or its formula differs
                ' between the two sheets.
                If vtx.value <> rn.value Or (vtx.formula <> rn.formula) Then

                    rngM.Offset(iRow, 0).value = addr
                    rngM.Offset(iRow, 1).value = vtx.value
                    ' The leading apostrophe makes Excel store the formula as literal text, so
                    ' "=SUM(A1:A3)" is shown rather than evaluated.
                    rngM.Offset(iRow, 2).value = "'" + vtx.formula
                    rngM.Offset(iRow, 3).value = rn.value
                    rngM.Offset(iRow, 4).value = "'" + rn.formula
                    ' For a link string ending in "Book1.xlsx#'Sheet1'" and addr "B4", this yields
                    ' a HYPERLINK to that workbook's Sheet1!B4. Column F targets the first sheet
                    ' and column G the second.
                    rngM.Offset(iRow, 5).Formula = "=HYPERLINK(""" + LinkAddr0 + "!" + addr + """" + ",""最 新"")"
                    rngM.Offset(iRow, 6).Formula = "=HYPERLINK(""" + LinkAddr1 + "!" + addr + """" + ",""较 早"")"
                    ' iRow advances only after a row is written, so report rows stay contiguous
                    ' from A7.
                    iRow += 1
                    If HighLight Then
                        ws0.Range(addr).Interior.Color = HighLightArea.hlColor
                        ws1.Range(addr).Interior.Color = HighLightArea.hlColor
                    End If
                    If InsertComment Then
                        ws0.Range(addr).AddComment()
                        With ws0.Range(addr).Comment
                            .Text(rn.value & vbCrLf & rn.formula)
                        End With
                    End If
                End If
            Else
                ' Entries with neither a value nor a formula are not reported.
                If vtx.value Is Nothing And (vtx.formula Is Nothing) Then
                    Continue For
                End If
                ' Only columns B and C are filled; blank D and E mark a cell that has no
                ' counterpart in the second sheet.
                rngM.Offset(iRow, 0).value = addr
                rngM.Offset(iRow, 1).value = vtx.value
                rngM.Offset(iRow, 2).value = "'" + vtx.formula
                rngM.Offset(iRow, 5).Formula = "=HYPERLINK(""" + LinkAddr0 + "!" + addr + """" + ",""最 新"")"
                rngM.Offset(iRow, 6).Formula = "=HYPERLINK(""" + LinkAddr1 + "!" + addr + """" + ",""较 早"")"
                iRow += 1
                If HighLight Then
                    ws0.Range(addr).Interior.Color = HighLightArea.hlColor
                End If
                If InsertComment Then
                    ws0.Range(addr).AddComment()
                    With ws0.Range(addr).Comment
                        .Text(" ")
                    End With
                End If
            End If
        Next
        prcBar.Value = 70
        ' Addresses present in both sheets were already compared in the first pass, so this pass
        ' only reports cells that exist solely in the second sheet.
        For Each vt In rngInfos1.m_dic
            addr = vt.Key
            rn = vt.Value
            If rngInfos0.m_dic.ContainsKey(addr) Then
                Continue For
            Else
                If rn.value Is Nothing And (rn.formula Is Nothing) Then
                    Continue For
                End If
                rngM.Offset(iRow, 0).value = addr
                ' Mirrors the first-sheet-only case: B and C stay blank and the second sheet's
                ' data goes to D and E.
                rngM.Offset(iRow, 3).value = rn.value
                rngM.Offset(iRow, 4).value = "'" + rn.formula
                rngM.Offset(iRow, 5).Formula = "=HYPERLINK(""" + LinkAddr0 + "!" + addr + """" + ",""最 新"")"
                rngM.Offset(iRow, 6).Formula = "=HYPERLINK(""" + LinkAddr1 + "!" + addr + """" + ",""较 早"")"
                iRow += 1
                If HighLight Then
                    ws1.Range(addr).Interior.Color = HighLightArea.hlColor
                End If
                If InsertComment Then
                    ws0.Range(addr).AddComment()
                    With ws0.Range(addr).Comment
                        .Text(vt.Value.value & vbCrLf & vt.Value.formula)
                    End With
                End If
            End If

        Next

        lbl_stat.Text = "调整界面.."
        prcBar.Value = 90

        ' The border block spans from header row 5 down to the last written row, columns A to E.
        ' With three report rows, A7.Offset(2, 4) is E9, so the range is A5:E9.
        With Audit_ws.Range(Audit_ws.Range("A5"), Audit_ws.Range("A7").Offset(iRow - 1, 4))
            .Borders.LineStyle = XlLineStyle.xlContinuous
            .Borders.ColorIndex = -4105
            .Borders.TintAndShade = 0
            .Borders.Weight = XlBorderWeight.xlThin
            .WrapText = True
            .AutoFit()
        End With

        lbl_stat.Text = "完成！"
        prcBar.Value = 100
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lays out rows 1 to 6 as the report header. Button1 writes data from A7, so this layout and
    ''' that start row must change together.
    ''' </summary>
    Public Sub WriteTitle(ws As Worksheet, name1 As String, name2 As String)
        On Error Resume Next
        With ws.Range("A1")
            .value = "比较结果报告"
            .Font.Size = 16
            .Font.Bold = True
        End With
        ws.Range("B1:E1").EntireColumn.ColumnWidth = 28
        ws.Range("A2").value = "最新版本：" + name1
        ws.Range("A3").value = "较早版本：" + name2
        ' Each merged pair sits above a value/formula column pair in row 6.
        ws.Range("B5:C5").Merge()
        ws.Range("D5:E5").Merge()
        ws.Range("F5:G5").Merge()
        ws.Range("B5").value = "最新版本"
        ws.Range("D5").value = "较早版本"
        ws.Range("B5").HorizontalAlignment = -4108
        ws.Range("D5").HorizontalAlignment = -4108
        ws.Range("A6").value = "单元格"
        ws.Range("B6").value = "值"
        ws.Range("C6").value = "公式"
        ws.Range("D6").value = "值"
        ws.Range("E6").value = "公式"
        ws.Range("A6:E6").Interior.ColorIndex = MainFun.m_TitleColorIndex
    End Sub

    ''' <summary>
    ''' Scans every sheet of every open workbook for the "[workbook]sheet" key and returns the first
    ''' match, or Nothing when no sheet matches.
    ''' </summary>
    Public Function GetWorkSheet(cmbName As String) As Worksheet
        Dim wb As Workbook, ws As Worksheet, NU As String
        On Error Resume Next
        For Each wb In GLB.xlApp.Workbooks
            For Each ws In wb.Worksheets
                NU = "[" + wb.Name + "]" + ws.Name
                If NU = cmbName Then
                    GetWorkSheet = ws
                    Exit Function
                End If
            Next
        Next
        GetWorkSheet = Nothing
    End Function

    ''' <summary>
    ''' Uses the same key scan as GetWorkSheet, but returns the workbook's full path followed by
    ''' "#'sheet'". Button1 appends "!address" to this so that HYPERLINK can jump to the cell. It
    ''' returns an empty string when no sheet matches.
    ''' </summary>
    Public Function GetWorkSheet_LnkString(cmbName As String) As String
        Dim wb As Workbook, ws As Worksheet, NU As String
        On Error Resume Next
        For Each wb In GLB.xlApp.Workbooks
            For Each ws In wb.Worksheets
                NU = "[" + wb.Name + "]" + ws.Name
                If NU = cmbName Then
                    GetWorkSheet_LnkString = wb.FullName + "#'" + ws.Name + "'"
                    Exit Function
                End If
            Next
        Next
        GetWorkSheet_LnkString = ""
    End Function

    ''' <summary>
    ''' Rebuilds the first sheet list for the chosen workbook and preselects its first sheet. If the
    ''' workbook lookup fails, the list stays empty and the method returns early.
    ''' </summary>
    Private Sub cmbWb1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbWb1.SelectedIndexChanged
        On Error Resume Next
        Dim WbName As String = cmbWb1.Text
        cmbWs1.Items.Clear()

        Dim ws As Worksheet
        With GLB.xlApp.Workbooks(WbName)
            For Each ws In .Worksheets
                cmbWs1.Items.Add(ws.Name)
            Next
        End With
        If cmbWs1.Items.Count < 1 Then Exit Sub
        cmbWs1.Text = cmbWs1.Items(0)
    End Sub

    ''' <summary>
    ''' Does the same for the second workbook and sheet pair.
    ''' </summary>
    Private Sub cmbWb2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbWb2.SelectedIndexChanged
        On Error Resume Next
        Dim WbName As String = cmbWb2.Text
        cmbWs2.Items.Clear()

        Dim ws As Worksheet
        With GLB.xlApp.Workbooks(WbName)
            For Each ws In .Worksheets
                cmbWs2.Items.Add(ws.Name)
            Next
        End With
        If cmbWs2.Items.Count < 1 Then Exit Sub
        cmbWs2.Text = cmbWs2.Items(0)
    End Sub
End Class
