Imports VelnoMex.Utils.CommHelper

''' <summary>
''' Adds one quick formula: a name and a formula whose parameters stand as {name}
''' (found with FastUDF.RegexText). Saved through FastUDF.FastInputFormula_SaveSetting.
''' </summary>
Public Class FastFormulaAdd_Form
    Inherits Form
    Public txtName As New TextBox With {.Width = 300}
    ''' <summary>
    ''' The default text "=SUM({区域})" shows the placeholder syntax; saving it unchanged yields one
    ''' parameter, 区域.
    ''' </summary>
    Public txtFormula As New TextBox With {.Width = 300, .Text = "=SUM({区域})"}
    Public WithEvents btnOK As New Button With {.Text = "确定"}

    Public Sub New()
        Me.Text = "添加公式" : Me.AutoSize = True : Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Dim pnl As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True, .Dock = DockStyle.Fill}
        pnl.Controls.AddRange({New Label With {.Text = "名称", .AutoSize = True}, txtName, New Label With {.Text = "公式 (参数写作 {参数名})", .AutoSize = True}, txtFormula, btnOK})
        Me.Controls.Add(pnl)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim lst As New List(Of InputFormula)
        ' The saved list is reloaded on each click, so the name check and the save both work on
        ' what is stored now, not on a copy taken when the form opened.
        FastUDF.FastInputFormula_ReadSetting(lst)
        ' The name is compared after trimming, so " 求和 " and "求和" count as the same name; on
        ' failure the form stays open so the entry can be corrected.
        If txtName.Text.Trim = "" OrElse FastUDF.existName(lst, txtName.Text.Trim) Then
            MSGTT("名称为空或已存在", MsgBoxStyle.Information, "表格助手")
            Exit Sub
        End If
        Dim f As New InputFormula With {.showName = txtName.Text.Trim, .formula = txtFormula.Text.Trim, .ParameterList = New List(Of Parameter_info)}
        ' The pattern takes each brace pair that holds at least one character and no nested brace;
        ' Distinct makes a placeholder used twice, as in "={a}+{a}", yield one parameter.
        For Each m In FastUDF.RegexText(f.formula, "\{[^{}]+\}").Distinct()
            ' Every parameter found here is typed 1, so the guide treats each one as a cell
            ' address; Trim strips the braces, turning "{区域}" into "区域".
            f.ParameterList.Add(New Parameter_info With {.Parameter = m.Trim("{"c, "}"c), .Parameter_type = 1, .remark = "", .default_value = ""})
        Next
        lst.Add(f)
        FastUDF.FastInputFormula_SaveSetting(lst)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class

''' <summary>Lists the quick formulas; Delete removes the chosen one, OK saves the list.</summary>
Public Class FastUDF_Manage_Form
    Inherits Form
    Public lst As New List(Of InputFormula)
    Public lstNames As New ListBox With {.Width = 300, .Height = 200}
    Public WithEvents btnDel As New Button With {.Text = "删除"}
    Public WithEvents btnOK As New Button With {.Text = "确定"}

    Public Sub New()
        Me.Text = "管理公式" : Me.AutoSize = True : Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Dim pnl As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True, .Dock = DockStyle.Fill}
        pnl.Controls.AddRange({lstNames, btnDel, btnOK})
        Me.Controls.Add(pnl)
        ' The list is read once when the form opens; deletions change only this copy until OK
        ' saves it.
        FastUDF.FastInputFormula_ReadSetting(lst)
        For Each f In lst : lstNames.Items.Add(f.showName) : Next
    End Sub

    Private Sub btnDel_Click(sender As Object, e As EventArgs) Handles btnDel.Click
        If lstNames.SelectedIndex < 0 Then Exit Sub
        ' The data list is cut first, while SelectedIndex still points at the chosen row; removing
        ' the ListBox item changes the selection, so the two lists stay aligned only in this
        ' order.
        lst.RemoveAt(lstNames.SelectedIndex)
        lstNames.Items.RemoveAt(lstNames.SelectedIndex)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        FastUDF.FastInputFormula_SaveSetting(lst)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
