' Lets the user choose a worksheet filter mode from a drop-down and applies it to an Excel
' workbook. Load fills the drop-down with six modes and selects the first. A selection change
' shows the name box for the two name modes, shows the start/end panel for the range mode, and
' hides both otherwise. GetFitWs reads the selection and inputs when called and returns matching
' sheets in workbook order; before Load the index is -1, so it returns an empty list.
Imports System.Windows.Forms
Imports VelnoMex.Constant
Imports VelnoMex.Utils.ControlHelper
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports Microsoft.Office.Interop

Public Class WsCond
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    Private Sub WsCond_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next
        ComboBox1.Items.Clear()
        ComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxHelper.SetComboBoxUI(ComboBox1)
        ComboBox1.Items.Add("所有页")
        ComboBox1.Items.Add("工作表名完全匹配")
        ComboBox1.Items.Add("工作表名部分匹配")
        ComboBox1.Items.Add("序号范围匹配")
        ComboBox1.Items.Add("可见表")
        ComboBox1.Items.Add("非空表")
        ' Moving from -1 to 0 raises SelectedIndexChanged, which hides both inputs for the
        ' all-sheets mode.
        ComboBox1.SelectedIndex = 0

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        On Error Resume Next
        ' Branch order follows the item order added in Load: 0 all, 1 exact name, 2 name contains,
        ' 3 position range, 4 visible, 5 non-empty.
        Dim lxbindex As Integer = ComboBox1.SelectedIndex
        If lxbindex = 0 Then
            TextBox5.Visible = False
            Panel1.Visible = False
        ElseIf lxbindex = 1 Then
            TextBox5.Visible = True
            Panel1.Visible = False
            ToolTip1.SetToolTip(TextBox5, "工作表名必须匹配设定值")
        ElseIf lxbindex = 2 Then
            TextBox5.Visible = True
            Panel1.Visible = False
            ToolTip1.SetToolTip(TextBox5, "只要工作表名中包含设定的字符就算匹配")
        ElseIf lxbindex = 3 Then
            TextBox5.Visible = False
            Panel1.Visible = True
        ElseIf lxbindex = 4 Then
            TextBox5.Visible = False
            Panel1.Visible = False
        ElseIf lxbindex = 5 Then   '非空表
            TextBox5.Visible = False
            Panel1.Visible = False
        Else
            TextBox5.Visible = False
            Panel1.Visible = False
        End If
    End Sub
    Public Function GetFitWs(wb As Excel.Workbook) As List(Of Excel.Worksheet)
        ' Failing statements are skipped, so an error during a scan returns the sheets collected
        ' so far instead of throwing.
        On Error Resume Next
        Dim testls As New List(Of Excel.Worksheet)
        Dim lxbindex As Integer = ComboBox1.SelectedIndex
        Dim cond As String = TextBox5.Text
        Dim lb1value As Integer = NumericUpDown1.Value    '开始值
        Dim lb2value As Integer = NumericUpDown2.Value    '结束值
        If lxbindex = 0 Then
            For Each jax As Excel.Worksheet In wb.Worksheets
                testls.Add(jax)
            Next
        ElseIf lxbindex = 1 Then
            For Each jax As Excel.Worksheet In wb.Worksheets
                If jax.Name = cond Then
                    testls.Add(jax)
                End If
            Next
        ElseIf lxbindex = 2 Then
            For Each jax As Excel.Worksheet In wb.Worksheets
                ' Case-sensitive containment: the condition "Data" matches "RawData" but not
                ' "rawdata".
                If jax.Name.IndexOf(cond) >= 0 Then
                    testls.Add(jax)
                End If
            Next
        ElseIf lxbindex = 3 Then
            Dim wscount As Integer = wb.Worksheets.Count
            ' Positions are 1-based in workbook order; with 5 sheets, start 2 and end 4 give
            ' sheets 2, 3 and 4, while a start above the end gives none.
            For Q As Integer = 1 To wscount
                If Q >= lb1value And Q <= lb2value Then testls.Add(wb.Worksheets(Q))
            Next
        ElseIf lxbindex = 4 Then
            For Each jax As Excel.Worksheet In wb.Worksheets
                ' -1 is Excel's visible state, so hidden and very hidden sheets are left out.
                If jax.Visible = -1 Then testls.Add(jax)
            Next
        ElseIf lxbindex = 5 Then   '非空表
            For Each jax As Excel.Worksheet In wb.Worksheets
                ' A sheet counts as non-empty when CountA finds at least one non-blank cell in its
                ' used range.
                If GLB.xlApp.WorksheetFunction.CountA(jax.UsedRange.Cells) > 0 Then testls.Add(jax)
            Next
        Else
        End If

        Return testls
    End Function
End Class
