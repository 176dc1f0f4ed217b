' Edits the hide/show settings of an ExcelCellIsHideCommand in a dialog. On load it binds a new or
' existing selectedCommand, fills two combo boxes from script variables by type, and copies the
' command's fields onto the controls. v_Type 0 targets a cell variable, and 1 targets a worksheet
' variable plus a range address. OK validates the chosen mode and then writes back into that same
' selectedCommand object.
Imports System.Windows.Forms
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports VelnoMex.RPA.RPACommands
Imports VelnoMex.RPA.Script
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex.UI.Forms.Command
Public Class ExcelCellIsHideForm
    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub

    Private Sub ExcelCellIsHideForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Utils.ControlHelper.ComboBoxHelper.SetComboBoxUI(cbWs)
        Utils.ControlHelper.ComboBoxHelper.SetComboBoxUI(cbCell)

        Dim v_Cmd As New ExcelCellIsHideCommand
        ' In Add mode the new command is stored in selectedCommand at once, so btnOk_Click writes
        ' into it just as in edit mode.
        If creationMode = CreationMode.Add Then
            selectedCommand = v_Cmd
        Else
            v_Cmd = selectedCommand
        End If

        ' Only Worksheet and Cell variables are offered; other types are skipped.
        For Each sVar As ScriptVariable In scriptVariables
            Dim varName As String = GlobalScriptToString(sVar.variableName)
            If sVar.variableType = VariableType.Worksheet Then
                cbWs.Items.Add(varName)
            ElseIf sVar.variableType = VariableType.Cell Then
                cbCell.Items.Add(varName)
            End If
        Next

        rbCell.Checked = v_Cmd.v_Type = 0
        rbWs.Checked = v_Cmd.v_Type = 1
        cbCell.Text = v_Cmd.v_Cell
        ' The cell text is restored in either mode, but worksheet and address only in worksheet
        ' mode.
        If v_Cmd.v_Type = 1 Then
            cbWs.Text = v_Cmd.v_Worksheet
            Textbox_rng1.Text = v_Cmd.v_Addr
        End If

        rbHide.Checked = v_Cmd.v_IsHide
        rbNoHide.Checked = Not v_Cmd.v_IsHide
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' Only the selected mode's fields are checked, and a range that GetRange cannot produce
        ' stops the save.
        If rbWs.Checked Then
            If String.IsNullOrEmpty(cbWs.Text) Then
                CommHelper.MSGTT(msg_select_worksheet)
                Return
            ElseIf Textbox_rng1.GetRange Is Nothing Then
                CommHelper.MSGTT(msg_select_range)
                Return
            End If
        Else
            If String.IsNullOrEmpty(cbCell.Text) Then
                CommHelper.MSGTT(msg_SelectCell)
                Return
            End If
        End If


        Dim v_Cmd As ExcelCellIsHideCommand = selectedCommand
        v_Cmd.v_Type = If(rbCell.Checked, 0, 1)
        ' The unused mode's fields are cleared to empty strings.
        v_Cmd.v_Cell = If(rbCell.Checked, cbCell.Text, "")
        v_Cmd.v_Worksheet = If(rbWs.Checked, cbWs.Text, "")
        v_Cmd.v_Addr = If(rbWs.Checked, Textbox_rng1.Text, "")
        v_Cmd.v_IsHide = rbHide.Checked

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub rbCell_CheckedChanged(sender As Object, e As EventArgs) Handles rbCell.CheckedChanged, rbWs.CheckedChanged
        cbCell.Enabled = rbCell.Checked
        Panel1.Enabled = rbWs.Checked
        ' The range is seeded from Excel's current selection only while the box is empty.
        If rbWs.Checked AndAlso String.IsNullOrEmpty(Textbox_rng1.Text) Then Textbox_rng1.Init(GLB.xlApp.Selection)
    End Sub
End Class
End Namespace
