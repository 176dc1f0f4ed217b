' Option and configuration handlers for the multi-replace form. A configuration sheet is
' identified by a "[workbook]sheet" label kept in tbWbWsName. FindWs resolves that label against
' every open workbook, and the create, load and save handlers either reuse the sheet it finds or
' create or open a workbook and rewrite the label. The file-list handlers fill ListBox1 from a
' dialog or by drag-and-drop, and the check-box handlers stop Value and Formula, and Font and
' DateTime, from being on together. Option Compare Text makes every = and <> string comparison
' here case-insensitive.
Option Compare Text

Imports VelnoMex.Utils
Imports VelnoMex.Constant
Imports AipSdk
Imports Office = Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Text.RegularExpressions


Namespace VelnoMex
Partial Public Class MultiReplace_Form
    Inherits VelnoMex.Component.MyForm

    ''' <summary>
    ''' Returns True when either range is Nothing, so a missing range counts as overlapping.
    ''' Otherwise it uses Excel's Intersect, which gives Nothing when the ranges share no cell:
    ''' A1:B2 and B2:C3 share B2, so the result is True.
    ''' </summary>
    Private Function IsIntersect(ByVal a As Range, ByVal b As Range) As Boolean
        If a Is Nothing Or b Is Nothing Then Return True

        Dim isect As Range = a.Application.Intersect(a, b)
        If Not isect Is Nothing Then
            Return True
        End If

        Return False
    End Function


    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Builds "[workbook name]sheet name" for each sheet of each open workbook, the same format the
    ''' handlers write into tbWbWsName, and returns the first match. A workbook Book1.xlsx with
    ''' sheet Config gives "[Book1.xlsx]Config". Returns Nothing when no open sheet matches, for
    ''' example after that workbook was closed.
    ''' </summary>
    Private Function FindWs(ByVal Name As String) As Worksheet

        Dim wb As Workbook
        Dim ws As Worksheet

        For Each wb In GLB.xlApp.Workbooks
            For Each ws In wb.Worksheets
                If "[" & wb.Name & "]" & ws.Name = Name Then
                    FindWs = ws
                    Exit Function
                End If
            Next
        Next
        Return Nothing

    End Function


    ''' <summary>
    ''' Compares against FullName, which is path plus file name, so callers must pass a full path
    ''' such as the one built in btnLoadConfig_Click.
    ''' </summary>
    Private Function FindWb(ByVal Name As String) As Workbook

        Dim wb As Workbook

        For Each wb In GLB.xlApp.Workbooks
            If wb.FullName = Name Then
                Return wb
            End If
        Next

        Return Nothing

    End Function


    ''' <summary>
    ''' If the label names an open sheet, it brings that sheet forward, selects A2, minimizes this
    ''' form and stops without creating anything. Otherwise it adds a workbook, renames its first
    ''' sheet and lays out the header and formatting.
    ''' </summary>
    Private Sub btnCreateConfig_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCreateConfig.Click

        Try

            Dim ws As Worksheet = Nothing, wb As Workbook


            If tbWbWsName.Text <> "" Then
                '选择了工作表
                ws = Me.FindWs(tbWbWsName.Text)
                If Not ws Is Nothing Then
                    ' The sheet's own workbook is activated first, and only when it is not already
                    ' active, so the sheet activation happens in the workbook in front.
                    If GLB.xlApp.ActiveWorkbook.Name <> ws.Parent.Name Then
                        ws.Parent.Activate()
                    End If
                    ws.Activate()
                    ws.Cells(2, 1).Select()
                    FindForm().WindowState = FormWindowState.Minimized
                    Exit Sub
                End If

            End If

            wb = GLB.xlApp.Workbooks.Add(Reflection.Missing.Value)
            ws = wb.Worksheets(1)
            ws.Name = VelnoMex.Constant.Values.ConfigWs

            ' The label is written in the exact format FindWs matches, so the save and load
            ' handlers can find this sheet again.
            Me.tbWbWsName.Text = "[" & wb.Name & "]" & ws.Name



            '设置工作表
            ws.Range("A6").Value = VelnoMex.Constant.Values.ListField
            ' Row 6 holds the two header cells, and rows 1 to 5 form a shaded, centered band above
            ' them. The border below covers A6:J205, which is the header row plus 199 rows across
            ' ten columns.
            ws.Range("B6").Value = ResText.FormatArray(VelnoMex.Constant.Values.ListSplit, "Opt.Text.Group", "")

            '设置列宽
            ws.Columns("A", Reflection.Missing.Value).ColumnWidth = 12
            ws.Columns("B", Reflection.Missing.Value).ColumnWidth = 18

            '设置行
            With ws.Range("1:5", Reflection.Missing.Value)
                .Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightBlue)
                .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                .VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                .Columns.AutoFit()
            End With

            ws.Range("A7", Reflection.Missing.Value).Select()

            Call VelnoMex.Component.RangeHelper.SetBorder(ws.Range("A6:J205", Reflection.Missing.Value), False)


            Me.ToolTip1.SetToolTip(btnCreateConfig, VelnoMex.Constant.Values.ConfigCreatedTips)

        Catch ex As Exception
            ' The failure is logged and shown to the user rather than rethrown out of the event
            ' handler.
            Log.Err(Me.Text & " err:" & ex.ToString)
            CommHelper.MSGTT(VelnoMex.Constant.Values.ErrorCreateConfigTips, MsgBoxStyle.OkOnly, "mftt 异常")

        End Try

    End Sub


    ''' <summary>
    ''' The manager dialog in "Open" mode supplies a name in m_SelectName, which becomes
    ''' AppPath\name.xlsx. An already open copy is reused through FindWb before Workbooks.Open is
    ''' tried.
    ''' </summary>
    Private Sub btnLoadConfig_Click(sender As Object, e As EventArgs) Handles btnLoadConfig.Click

        Try
            Dim reader As New RplRuleManage_Form
            reader.Tag = "Open"
            If reader.ShowDialog = DialogResult.OK Then
                Dim m_name1 As String = reader.m_SelectName & ".xlsx"
                Dim fileName As String = VelnoMex.Constant.GLB.AppPath & "\" & m_name1
                Dim rwb As Workbook = Me.FindWb(fileName)
                If rwb Is Nothing Then
                    rwb = GLB.xlApp.Workbooks.Open(fileName)
                End If
                If rwb Is Nothing Then
                    CommHelper.MSGTT(ResText.FormatArray(VelnoMex.Constant.Values.NoOpenFileTips, "Msg_NoOpenFile", fileName), MsgBoxStyle.OkOnly, "mftt 异常")
                    Exit Sub
                End If

                ' Only the loaded workbook's first sheet is used as the configuration sheet.
                m_name1 = "[" & rwb.Name & "]" & rwb.Worksheets(1).Name
                ' If the label pointed to a different open sheet, that sheet's workbook is closed
                ' without saving before the label switches. For example, "[Book2]Config" loses any
                ' unsaved edits when "[rules.xlsx]Sheet1" is loaded.
                If tbWbWsName.Text <> "" And tbWbWsName.Text <> m_name1 Then
                    Dim ws As Worksheet
                    ws = Me.FindWs(tbWbWsName.Text)
                    If Not ws Is Nothing Then
                        rwb = ws.Parent
                        rwb.Close(False)
                    End If
                End If
                Me.tbWbWsName.Text = m_name1
                Me.ToolTip1.SetToolTip(btnCreateConfig, VelnoMex.Constant.Values.ConfigCreatedTips)

                ' Focus returns to this form after Excel has opened the workbook.
                Me.Activate()

            End If

        Catch ex As Exception
            Log.Err(Me.Text & " err:" & ex.ToString)
            CommHelper.MSGTT(VelnoMex.Constant.Values.ErrorLoadRuleTips, MsgBoxStyle.OkOnly, "mftt 异常")
        End Try

    End Sub


    ''' <summary>
    ''' Works only when the label resolves to an open sheet. An empty label does nothing, and a
    ''' label with no matching open sheet shows ConfigProfileInfoTips.
    ''' </summary>
    Private Sub btnSaveConfig_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveConfig.Click

        Try

            Dim frm As RplRuleManage_Form
            Dim ws As Worksheet

            If Me.tbWbWsName.Text <> "" Then
                ws = Me.FindWs(tbWbWsName.Text)
                If Not ws Is Nothing Then
                    frm = New RplRuleManage_Form
                    frm.Tag = "Save"
                    frm.Text = VelnoMex.Constant.Values.SaveSolutionTitle
                    With frm
                        .m_SelectName = ws.Parent.Name
                        If ws.Parent.Path <> "" Then
                            ' A default name is offered only when the workbook has been saved
                            ' before, meaning Path is not empty. String.Replace is ordinal and
                            ' ignores Option Compare Text, so an upper-case ".XLSX" would stay in
                            ' the name.
                            .TextBox1.Text = ws.Parent.Name.Replace(".xlsx", "")
                        End If
                    End With

                    If (frm.ShowDialog = DialogResult.OK) Then

                        ' After OK, the label is rebuilt from whatever workbook name the dialog
                        ' left in m_SelectName. Workbooks(name) throws if no open workbook has
                        ' that name, and the Catch below handles that.
                        Dim wb As Workbook = GLB.xlApp.Workbooks(frm.m_SelectName)
                        ws = wb.Worksheets(1)
                        Me.tbWbWsName.Text = "[" & wb.Name & "]" & ws.Name

                    End If

                Else
                    CommHelper.MSGTT(VelnoMex.Constant.Values.ConfigProfileInfoTips, MsgBoxStyle.OkOnly, "mftt 异常")

                End If

            End If


        Catch ex As Exception
            Log.Err(Me.Text & " err:" & ex.ToString)
            CommHelper.MSGTT(VelnoMex.Constant.Values.ErrorSaveRuleTips, '"保存替换方案信息出错"
                            MsgBoxStyle.OkOnly, "mftt 异常")

        End Try

    End Sub


    ''' <summary>
    ''' Opens the rule manager with no Tag, so neither "Open" nor "Save" mode is requested, and the
    ''' dialog result is not acted on.
    ''' </summary>
    Private Sub btnSetConfig_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSetConfig.Click

        Dim frm As RplRuleManage_Form
        frm = New RplRuleManage_Form
        frm.Text = VelnoMex.Constant.Values.ManageRuleTitle '"管理替换方案";
        If (frm.ShowDialog = DialogResult.OK) Then

        End If

    End Sub

    ''' <summary>
    ''' Appends each chosen path without checking for paths already in the list.
    ''' </summary>
    Private Sub tsAddFileMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsAddFileMenuItem.Click

        Dim ofd As New OpenFileDialog()

        ofd.Title = VelnoMex.Constant.Values.AddMultiTitle
        ofd.Filter = VelnoMex.Constant.Values.ExcelFilter
        ofd.Multiselect = True

        If (ofd.ShowDialog = DialogResult.OK) Then
            Dim objArray As String() = ofd.FileNames
            For Each filename As String In objArray
                Me.ListBox1.Items.Add(filename)
            Next
        End If


    End Sub


    ''' <summary>
    ''' The selection is copied into an array first, because removing items changes SelectedItems
    ''' while it is being walked.
    ''' </summary>
    Private Sub tsDelSelectMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsDelSelectMenuItem.Click

        On Error Resume Next

        If Me.ListBox1.SelectedItems.Count > 0 Then
            Dim sodt(Me.ListBox1.SelectedItems.Count - 1) As Object
            Me.ListBox1.SelectedItems.CopyTo(sodt, 0)
            For Each so As Object In sodt
                Me.ListBox1.Items.Remove(so)
            Next
        End If

    End Sub


    ''' <summary>
    ''' Count is read once when the loop starts, so removing index 0 that many times empties the
    ''' list. With three items, RemoveAt(0) runs three times.
    ''' </summary>
    Private Sub tsDelAllMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsDelAllMenuItem.Click

        For i As Integer = 0 To Me.ListBox1.Items.Count - 1
            Me.ListBox1.Items.RemoveAt(0)
        Next
    End Sub

    ''' <summary>
    ''' Every drag is accepted here, and DragDrop ignores anything that is not a file drop.
    ''' </summary>
    Private Sub ListBox1_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles ListBox1.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub ListBox1_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles ListBox1.DragOver
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub ListBox1_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles ListBox1.DragDrop

        If e.Data.GetDataPresent(DataFormats.FileDrop, False) = True Then
            ' The file-drop data is an array of path strings, and each path is added as it is,
            ' whatever its type.
            Dim path() As String = e.Data.GetData(DataFormats.FileDrop)
            For Each filename As String In path
                Me.ListBox1.Items.Add(filename)
            Next
        End If

    End Sub


    Private Sub lblColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblColor.Click

        On Error Resume Next

        Dim colorDlg As New ColorDialog
        If colorDlg.ShowDialog() = DialogResult.OK Then
            lblColor.BackColor = colorDlg.Color
        End If
    End Sub

    ''' <summary>
    ''' In worksheet mode, SheetsSelect1 takes ListBox1's place and the refresh button appears.
    ''' Workbook mode reverses this, and with neither option checked nothing changes.
    ''' </summary>
    Private Sub EnableContrl()
        If rdSpecifiedWs.Checked Then
            With SheetsSelect1
                .Location = Me.ListBox1.Location
                .Visible = True

            End With
            Me.ListBox1.Visible = False
            Me.btnReflsh.Visible = True
        ElseIf rdSpecifiedWb.Checked Then
            Me.SheetsSelect1.Visible = False
            Me.ListBox1.Visible = True
            Me.btnReflsh.Visible = False

        End If
    End Sub

    Private Sub rdSpecifiedWs_CheckedChanged(sender As Object, e As EventArgs) Handles rdSpecifiedWs.CheckedChanged
        Me.EnableContrl()
    End Sub

    Private Sub rdSpecifiedWb_CheckedChanged(sender As Object, e As EventArgs) Handles rdSpecifiedWb.CheckedChanged
        Me.EnableContrl()
    End Sub

    Private Sub btnReflsh_Click(sender As Object, e As EventArgs) Handles btnReflsh.Click
        ' The currently active workbook, not the configuration workbook, is passed to
        ' SheetsSelect1.
        Me.SheetsSelect1.InitWbs(GLB.xlApp.ActiveWorkbook)

    End Sub

    ''' <summary>
    ''' Unchecking Value also clears and disables Font and hides its panel. Checking Value clears
    ''' Formula.
    ''' </summary>
    Private Sub ckValue_CheckedChanged(sender As Object, e As EventArgs) Handles ckValue.CheckedChanged
        If Me.ckValue.Checked Then
            Me.ckFont.Enabled = True
            Me.pnlFont.Visible = True
        Else
            Me.ckFont.Enabled = False
            Me.ckFont.Checked = False
            Me.pnlFont.Visible = False
        End If
        ' Setting ckFormula to False raises its handler, which only acts when the box is checked,
        ' so the two handlers do not loop.
        Me.ckFormula.Checked = If(Me.ckValue.Checked, False, Me.ckFormula.Checked)
    End Sub

    Private Sub ckFont_CheckedChanged(sender As Object, e As EventArgs) Handles ckFont.CheckedChanged
        ' cbFontCell is usable only while Font is on. Checking Font clears DateTime, whose handler
        ' then sees False and does nothing.
        Me.cbFontCell.Enabled = Me.ckFont.Checked
        If Me.ckFont.Checked Then
            Me.ckDateTime.Checked = False
        End If

    End Sub


    Private Sub ckFormula_CheckedChanged(sender As Object, e As EventArgs) Handles ckFormula.CheckedChanged
        ' Value and Formula are never both on (see ckValue_CheckedChanged).
        If Me.ckFormula.Checked Then Me.ckValue.Checked = False
    End Sub

    Private Sub ckDateTime_CheckedChanged(sender As Object, e As EventArgs) Handles ckDateTime.CheckedChanged
        ' Font and date-time options are exclusive (see ckFont_CheckedChanged).
        If Me.ckDateTime.Checked Then Me.ckFont.Checked = False
    End Sub
End Class
End Namespace
