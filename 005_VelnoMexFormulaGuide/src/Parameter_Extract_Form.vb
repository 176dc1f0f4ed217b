Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Utils.CommHelper
Imports VelnoMex.Constant

''' <summary>
''' Fills a formula's parameters and writes it into the target cell. A parameter stands in the
''' formula as {name}; a range parameter (Parameter_type 1) is given as an address and written
''' with its RowAbsolute/ColAbsolute flags. Every formula guide is this form with its own formula.
''' </summary>
Public Class Parameter_Extract_Form
    Inherits Form

    ''' <summary>
    ''' Holds the formula last shown; BuildFormula reads its text, and the boxes' Tags supply its
    ''' parameters.
    ''' </summary>
    Protected m_Formula As InputFormula
    Public txtTarget As New TextBox With {.Width = 220}
    ''' <summary>
    ''' One box per parameter, in the order of ParameterList; each box's Tag is its Parameter_info.
    ''' </summary>
    Public txtParams As New List(Of TextBox)
    ''' <summary>
    ''' Two columns: each parameter becomes a label followed by a box, so they pair up row by row;
    ''' the formula label spans both.
    ''' </summary>
    Private pnl As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoSize = True}
    Private lblFormula As New Label With {.AutoSize = True, .MaximumSize = New Size(380, 0)}
    Public WithEvents btnOK As New Button With {.Text = "确定"}
    ''' <summary>
    ''' Its DialogResult together with CancelButton lets Esc or a click close the form with Cancel
    ''' without any handler.
    ''' </summary>
    Protected WithEvents btnCancel As New Button With {.Text = "取消", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.Text = "公式向导"
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False : Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.CancelButton = btnCancel
        Me.Controls.Add(pnl)
    End Sub

    ''' <summary>Guides call this with their formula; the target is the active selection's first cell.</summary>
    Protected Sub New(title As String, formula As String, ParamArray params() As Parameter_info)
        ' The parameterless constructor runs first, so the panel exists before ShowParameter fills
        ' it.
        Me.New()
        ShowParameter(Nothing, New InputFormula With {.showName = title, .formula = formula, .ParameterList = New List(Of Parameter_info)(params)})
    End Sub

    ''' <summary>A range parameter (type 1).</summary>
    Protected Shared Function P(name As String, Optional remark As String = "", Optional def As String = "", Optional rowAbs As Boolean = False, Optional colAbs As Boolean = False) As Parameter_info
        Return New Parameter_info With {.Parameter = name, .Parameter_type = 1, .remark = remark, .default_value = def, .RowAbsolute = rowAbs, .ColAbsolute = colAbs}
    End Function

    ''' <summary>A value parameter (type 0): written as typed (text needs its quotes).</summary>
    Protected Shared Function V(name As String, Optional remark As String = "", Optional def As String = "") As Parameter_info
        Return New Parameter_info With {.Parameter = name, .Parameter_type = 0, .remark = remark, .default_value = def}
    End Function

    Public Sub ShowParameter(cell As Range, f As InputFormula)
        m_Formula = f
        ' Clearing both lists lets the form be shown again with another formula, as the tabbed
        ' guides do, without stale boxes.
        pnl.Controls.Clear() : txtParams.Clear()
        Me.Text = f.showName
        lblFormula.Text = f.formula
        pnl.Controls.Add(lblFormula) : pnl.SetColumnSpan(lblFormula, 2)
        pnl.Controls.Add(New Label With {.Text = "目标单元格", .AutoSize = True})
        ' A target already typed is kept when no cell is passed, so switching formulas keeps it;
        ' otherwise the first cell of the current selection is used, and a selection that is not a
        ' range leaves the box empty.
        If cell Is Nothing AndAlso txtTarget.Text = "" Then
            Try
                cell = CType(GLB.xlApp.Selection, Range).Cells(1, 1)
            Catch
            End Try
        End If
        ' Address(False, False) gives a relative address such as "B3".
        If cell IsNot Nothing Then txtTarget.Text = cell.Address(False, False)
        pnl.Controls.Add(txtTarget)
        For Each pi As Parameter_info In f.ParameterList
            pnl.Controls.Add(New Label With {.Text = pi.Parameter & If(String.IsNullOrEmpty(pi.remark), "", " (" & pi.remark & ")"), .AutoSize = True})
            Dim t As New TextBox With {.Width = 220, .Text = pi.default_value, .Tag = pi}
            txtParams.Add(t)
            pnl.Controls.Add(t)
        Next
        pnl.Controls.Add(btnOK) : pnl.Controls.Add(btnCancel)
    End Sub

    ''' <summary>The formula with each {parameter} replaced by its box's value.</summary>
    Public Overridable Function BuildFormula() As String
        Dim s As String = m_Formula.formula
        For Each t As TextBox In txtParams
            Dim pi As Parameter_info = t.Tag
            Dim val As String = t.Text.Trim
            ' Example: 区域 typed as "a1:c10" with both flags True becomes "$A$1:$C$10", and 查找值
            ' "a2" with both False becomes "A2", so the VLOOKUP guide yields
            ' "=VLOOKUP(A2,$A$1:$C$10,2,0)"; text that is no valid address is kept as typed.
            If pi.Parameter_type = 1 AndAlso val <> "" Then
                Try
                    val = GLB.xlApp.ActiveSheet.Range(val).Address(pi.RowAbsolute, pi.ColAbsolute)
                Catch
                End Try
            End If
            ' Replace swaps every occurrence, so "={数值}-INT({数值})" gets the value twice; an empty
            ' box leaves nothing, giving e.g. "=SUM()".
            s = s.Replace("{" & pi.Parameter & "}", val)
        Next
        ' Formulas saved without a leading "=" still reach the cell as formulas.
        If Not s.StartsWith("=") Then s = "=" & s
        Return s
    End Function

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim cell As Range = Nothing
        Try
            ' An address that does not parse leaves cell as Nothing, which the check below
            ' reports.
            cell = GLB.xlApp.ActiveSheet.Range(txtTarget.Text.Trim)
        Catch
        End Try
        If cell Is Nothing Then
            MSGTT("请选择有效目标单元格", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        ' Only the top-left cell gets the formula, even when a multi-cell address is typed.
        cell.Cells(1, 1).Formula = BuildFormula()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
