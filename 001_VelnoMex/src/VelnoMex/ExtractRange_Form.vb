' Copies one fixed cell block, given by start and end addresses, from each chosen worksheet of
' every open workbook into a single destination area, each block under a header that hyperlinks to
' its source. A three-page wizard collects the input: page 1 picks sheets, page 2 takes the
' addresses and a stacking direction, and page 3 takes the destination cell. Each page gates its
' Next button through its own Check routine, and the last page's Next runs DoOK. DoOK sizes and
' clears the whole destination first, then walks the workbooks in Excel's enumeration order,
' writing one block per selected sheet.
Imports Microsoft.VisualBasic.Constants
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports AddInGlobals


Namespace VelnoMex
Public Class ExtractRange_Form

    Private Sub ExtractRange_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the first title is labelled; StepInto(1) opens on the sheet page, whose Next button
        ' CheckWsNames then sets from the current selection.
        MyWizard1.AddPanel(Panel1, Panel2, Panel3, Nothing, Nothing, Nothing, Nothing, Nothing)
        MyWizard1.AddTitle("步骤", "", "", Nothing, Nothing, Nothing, Nothing, Nothing)
        MyWizard1.StepInto(1)
        InitWsNames()
        CheckWsNames()
        Textbox_rng1.Init(AddInState._excelApp.ActiveCell)
    End Sub



    ''' <summary>
    ''' After moving on, the new page's Next button is re-evaluated from that page's inputs, so a
    ''' stale enabled state from the previous page is not carried over.
    ''' </summary>
    Private Sub MyWizard1_Page1_Next(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyWizard1.Page1_Next
        MyWizard1.StepNext(1)
        CheckRange()

    End Sub

    Private Sub MyWizard1_Page2_Next(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyWizard1.Page2_Next
        MyWizard1.StepNext(1)
        CheckTxtBox()
    End Sub

    Private Sub MyWizard1_Page3_Next(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyWizard1.Page3_Next
        DoOK()

    End Sub

    Private Sub MyWizard1_PageCancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyWizard1.PageCancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Each entry is "[workbook]sheet", the same key DoOK rebuilds to test membership, so the two
    ''' formats must stay identical.
    ''' </summary>
    Sub InitWsNames()
        On Error Resume Next
        ListBox2.Items.Clear()
        Dim tempwb As Excel.Workbook
        Dim tempws As Excel.Worksheet
        For Each tempwb In AddInState._excelApp.Workbooks
            For Each tempws In tempwb.Worksheets
                ListBox2.Items.Add("[" & tempwb.Name & "]" & tempws.Name)
            Next
        Next
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        InitWsNames()
        CheckWsNames()
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        CheckWsNames()
    End Sub

    Private Sub ListBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.Click
        CheckWsNames()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        On Error Resume Next
        For i As Integer = 0 To ListBox2.Items.Count - 1
            ListBox2.SetSelected(i, True)

        Next
        CheckWsNames()
    End Sub

    ''' <summary>
    ''' Inverts every item's selection state one by one, then re-gates Next because the result may
    ''' be empty.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        On Error Resume Next
        For i As Integer = 0 To ListBox2.Items.Count - 1
            Dim tempbool As Boolean
            tempbool = ListBox2.GetSelected(i)
            ListBox2.SetSelected(i, Not (tempbool))
        Next
        CheckWsNames()
    End Sub

    Private Sub tbStart_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbStart.TextChanged
        CheckRange()
    End Sub

    Private Sub tbEnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbEnd.TextChanged
        CheckRange()
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        CheckRange()
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        CheckRange()
    End Sub

    ''' <summary>
    ''' Example with a 3x2 source and 4 selected sheets. Row stacking gives a destination of 12 rows
    ''' by 3 columns, each block being a one-column header beside its data. Column stacking gives 4
    ''' rows by 8 columns, each block being a header row above its data.
    ''' </summary>
    Public Sub DoOK()
        On Error Resume Next
        Dim lists As New List(Of String)
        For j As Integer = 0 To ListBox2.Items.Count - 1
            Dim isSelected As Boolean = ListBox2.GetSelected(j)
            If isSelected = True Then
                lists.Add(ListBox2.Items.Item(j).ToString)
            End If
        Next

        Dim bRR, bCC, bFit As Boolean
        bRR = RadioButton1.Checked
        bCC = CheckBox1.Checked

        bFit = CheckBox2.Checked

        Dim tstart, tend As String

        tstart = tbStart.Text.Trim
        tend = tbEnd.Text.Trim
        Dim rng As Excel.Range
        rng = Textbox_rng1.GetRange
        ' Only the top-left cell of the chosen destination is used as the anchor.
        rng = rng.Cells(1)

        Dim tempwb As Excel.Workbook = Nothing
        Dim tempws As Excel.Worksheet = Nothing
        Dim irng, drng, orng, trng As Excel.Range
        Dim rows, cols As Integer
        Dim irow, icol As Long
        irow = 0


        ' With On Error Resume Next, a bad address leaves irng unassigned (Nothing), which the
        ' next check reports. The size is taken from the destination sheet and assumed to hold for
        ' every source.
        irng = rng.Worksheet.Range(rng.Worksheet.Range(tstart), rng.Worksheet.Range(tend))

        If irng Is Nothing Then
            MsgBox("发生错误.", MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If
        rows = irng.Rows.Count
        cols = irng.Columns.Count
        Dim qws As Excel.Worksheet = Nothing
        Dim t_rows, t_cols As Integer
        If bRR Then
            t_rows = rows * lists.Count
            t_cols = cols + 1
        Else
            t_rows = rows + 1
            t_cols = cols * lists.Count
        End If
        ' The full area is selected so the user can see what will be overwritten before
        ' confirming.
        drng = rng.Cells(1, 1).Resize(t_rows, t_cols)
        drng.Worksheet.Activate()
        drng.Select()
        Me.WindowState = FormWindowState.Minimized
        ' Answering No restores the window and leaves before anything is changed.
        If MsgBox("准备开始进行." & Chr(13) & "窗口将最小化,直到拆分完成.", MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then Me.WindowState = FormWindowState.Normal : Exit Sub

        Me.WindowState = FormWindowState.Normal
        AddInState._excelApp.ScreenUpdating = False
        AddInState._excelApp.DisplayAlerts = False
        ' Merged cells are split and the area is cleared so that stale merges or content cannot
        ' block or mix with the new blocks.
        drng.UnMerge()
        drng.Clear()
        Dim i As Integer
        i = 0
        Me.Label7.Text = "共需完成拆分" & CStr(lists.Count) & "组数据."
        ' Blocks are written in workbook/sheet enumeration order, not in list order, and i counts
        ' only the sheets actually written, so skipped sheets leave no gaps.
        For Each tempwb In AddInState._excelApp.Workbooks
            For Each tempws In tempwb.Worksheets
                If Not lists.Contains("[" & tempwb.Name & "]" & tempws.Name) Then
                    Continue For
                End If
                ' Resetting first ensures a failed lookup on this sheet leaves Nothing rather than
                ' the previous sheet's range.
                irng = Nothing
                irng = tempws.Range(tempws.Range(tstart), tempws.Range(tend))
                If irng Is Nothing Then
                    Continue For
                End If
                Dim ss, ddr, tds As String
                ss = "'[" & tempwb.Name & "]" & tempws.Name & "'"

                tds = tempwb.FullName & "]" & tempws.Name & "'"
                ddr = "[" & tempwb.Name & "]" & tempws.Name
                Dim txt As String

                ' The header formula links to the source file path, sheet and block address, and
                ' displays "[workbook]sheet".
                txt = "=HYPERLINK(""file:///" & tds & "!" & irng.Address(, , Excel.XlReferenceStyle.xlA1) & """,""" & ddr & """)"
                If bRR Then
                    ' Row stacking: block i starts rows*i rows below the anchor. The header fills
                    ' the first column over the block's height, and the data sits one column to
                    ' the right.
                    trng = rng.Worksheet.Cells(rng.Row + rows * i, rng.Column)
                    drng = trng.Offset(0, 0)
                    orng = trng.Offset(0, 1)
                    orng = orng.Resize(rows, cols)
                    drng = drng.Resize(rows, 1)
                Else
                    ' Column stacking: block i starts cols*i columns right of the anchor. The
                    ' header fills the first row over the block's width, and the data starts one
                    ' row below.
                    trng = rng.Worksheet.Cells(rng.Row, rng.Column + cols * i)
                    drng = trng.Offset(0, 0)
                    orng = trng.Offset(1, 0)
                    orng = orng.Resize(rows, cols)
                    drng = drng.Resize(1, cols)
                End If
                drng.Interior.ColorIndex = AddInState.HeaderColorIndex
                drng.Formula = txt

                ExcelHelper.SetBorder(drng, True)
                ExcelHelper.SetBorder(orng, True)
                i = i + 1
                Label7.Text = "正在拆分，已完成拆分第" & CStr(i) & "组，共需完成拆分" & CStr(lists.Count) & "组数据."
                If bCC Then
                    ' Link mode fills only the top-left cell, then a formulas-only paste spreads
                    ' that cell's content over the whole rows-by-cols block.
                    orng.Cells(1, 1).Value = ss & "!" & irng.Cells(1, 1).Value.ToString.Replace("'", "")
                    orng.Cells(1, 1).Copy()
                    orng.PasteSpecial(Excel.XlPasteType.xlPasteFormulas, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)
                Else
                    ' Value mode copies a snapshot of the source values, so later changes to the
                    ' source are not reflected.
                    orng.Value = irng.Resize(rows, cols).Value
                End If

                If Me.ckNumUseKJ.Checked Then
                    ' Accounting-style format with thousands separators that shows zero as a dash.
                    orng.NumberFormatLocal = "_ * #,##0_ ;_ * -#,##0_ ;_ * ""-""_ ;_ @_ "
                End If
            Next
        Next


        ' After the loop, drng holds the last written header range, and its entire rows and
        ' columns are autofitted.
        If bFit Then
            With drng
                .Select()
                .EntireRow.AutoFit()
                .EntireColumn.AutoFit()
            End With
        End If
        ' Screen updating and alerts are restored only here, at the end of the normal path.
        AddInState._excelApp.ScreenUpdating = True
        AddInState._excelApp.DisplayAlerts = True
        Label7.Text = "完成."

        MsgBox("拆分完毕.", MsgBoxStyle.OkOnly, Me.Text)
        Me.Close()
    End Sub


    Private Sub Textbox_rng1_RangeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Textbox_rng1.RangeChanged
        CheckTxtBox()
    End Sub

    ''' <summary>
    ''' Next stays disabled until at least one sheet is selected.
    ''' </summary>
    Private Sub CheckWsNames()
        On Error Resume Next
        If ListBox2.SelectedItems.Count <= 0 Then
            MyWizard1.EnableNext(False)
        Else
            MyWizard1.EnableNext(True)
        End If
    End Sub

    Private Sub CheckRange()
        On Error Resume Next
        ' Needs both addresses non-empty and a direction chosen. The addresses are not validated
        ' until DoOK.
        If tbStart.Text.Length > 0 And tbEnd.Text.Length > 0 And (RadioButton1.Checked Or RadioButton2.Checked) Then
            MyWizard1.EnableNext(True)
        Else
            MyWizard1.EnableNext(False)
        End If
    End Sub

    Private Sub CheckTxtBox()
        On Error Resume Next
        ' Next is enabled only while the range box yields a range.
        If Textbox_rng1.GetRange Is Nothing = False Then
            MyWizard1.EnableNext(True)
        Else
            MyWizard1.EnableNext(False)
        End If


    End Sub
End Class
End Namespace
