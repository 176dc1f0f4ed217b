' On load, the form records the active cell and workbook, then lists every worksheet's displayed
' value and formula at that same address. Button1 lets the user pick a cell in Excel and writes
' the same table there, under a source line and a colored header row. Button2 closes the form.
' Both routines rely on gRng and gWkb captured at load, and errors are suppressed with On Error
' Resume Next.
Imports Excel = Microsoft.Office.Interop.Excel

Namespace VelnoMex
Public Class CellMap_Form

    ''' <summary>
    ''' Captured once on load, so selecting another cell later does not change what is listed or
    ''' exported.
    ''' </summary>
    Dim gRng As Excel.Range = Nothing
    Dim gWkb As Excel.Workbook = Nothing
    Private Sub CellMap_Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        On Error Resume Next

        gRng = AddInGlobals.AddInState._excelApp.ActiveCell
        gWkb = AddInGlobals.AddInState._excelApp.ActiveWorkbook
        Label1.Text = "对照" & gRng.Address()

        InitLv()
    End Sub

    Public Sub InitLv()

        On Error Resume Next

        ListView1.View = View.Details
        ListView1.Columns.Clear()
        ListView1.Columns.Add("工作表", 100)
        ListView1.Columns.Add("值", 160)
        ListView1.Columns.Add("公式", 160)

        Dim enWs As Excel.Worksheet
        Dim engRng As Excel.Range
        Dim sFrm As String
        Dim sVal As String
        For Each enWs In gWkb.Worksheets
            ' The same address string is applied to each sheet, e.g. $B$3 on every sheet, giving a
            ' cross-sheet comparison.
            engRng = enWs.Range(gRng.Address)

            With ListView1.Items.Add(enWs.Name)
                sVal = engRng.Text
                If sVal Is Nothing Then sVal = ""

                If engRng.HasFormula Then
                    sFrm = engRng.Formula
                    If sFrm Is Nothing Then sFrm = ""
                Else
                    sFrm = ""
                End If

                .SubItems.Add(sVal)
                .SubItems.Add(sFrm)
            End With
        Next
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        On Error Resume Next

        ' Minimizing the form lets the user click a cell in Excel while the input box is open.
        Me.FindForm.WindowState = FormWindowState.Minimized
        AddInGlobals.AddInState._excelApp.Visible = True
        Dim oRng As Excel.Range = _
            AddInGlobals.AddInState._excelApp.InputBox(Prompt:="选择一个存储位置（必须是本表一个单元格）", Title:="选择位置", Type:=8)

        Me.FindForm.WindowState = FormWindowState.Normal

        If oRng Is Nothing Then
            Exit Sub
        End If


        ' Only the top-left cell of a multi-cell selection is used as the anchor.
        oRng = oRng.Cells(1, 1)
        oRng.Offset(0, 0).Value = "源单元格:" & gRng.Address
        oRng.Offset(1, 0).Value = "工作表名"
        oRng.Offset(1, 1).Value = "值"
        oRng.Offset(1, 2).Value = "公式"

        ' Colors the two-row by three-column block holding the source line and the column headers.
        oRng.Worksheet.Range(oRng, oRng.Offset(1, 2)).Interior.ColorIndex = AddInGlobals.AddInState.HeaderColorIndex

        ' Data rows start two rows below the anchor, after the source line and header row.
        Dim I As Integer = 2
        Dim enWs As Excel.Worksheet
        Dim engRng As Excel.Range
        For Each enWs In gWkb.Worksheets
            engRng = enWs.Range(gRng.Address())
            oRng.Offset(I, 0).Value = enWs.Name
            oRng.Offset(I, 1).Value = engRng.Text
            If engRng.HasFormula Then
                ' The leading apostrophe makes Excel store the formula as text instead of
                ' evaluating it; for cells without a formula, the third column is left untouched.
                oRng.Offset(I, 2).Value = "'" & engRng.Formula
            End If

            I += 1
        Next

    End Sub
End Class
End Namespace
