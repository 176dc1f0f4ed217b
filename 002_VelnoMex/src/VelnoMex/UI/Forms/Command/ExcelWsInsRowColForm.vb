' Dialog for setting up a command that inserts rows or columns into a worksheet. On load it either
' creates a new command or edits the shared selectedCommand. It fills the combo boxes with script
' variables by type and shows the command's current values. The radio buttons switch which start
' box is visible. OK validates the input and writes the values back into selectedCommand.
Option Strict Off
Imports VelnoMex.Constant
Imports VelnoMex.RPA
Imports VelnoMex.RPA.Script
Imports VelnoMex.Utils
Imports VelnoMex.RPA.RPACommands

Namespace VelnoMex.UI.Forms.Command
Public Class ExcelWsInsRowColForm
    Private Sub ExcelWsInsRowColForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ControlHelper.ComboBoxHelper.SetComboBoxUI(cbWs)
        Dim cmd As New ExcelWorksheetInsRowColCommand
        ' In add mode the new command becomes selectedCommand, so the OK handler fills that same
        ' object; otherwise the existing command is edited.
        If creationMode = CreationMode.Add Then
            selectedCommand = cmd
        Else
            cmd = selectedCommand
        End If
        Dim varStr As String
        For Each var As ScriptVariable In scriptVariables
            varStr = RPAHelper.GetVariableString(var.variableName)
            If var.variableType = VariableType.Worksheet Then
                cbWs.Items.Add(varStr)
            ElseIf var.variableType = VariableType.Int Then
                cbRow.Items.Add(varStr)
                cbCol.Items.Add(varStr)
                cbCount.Items.Add(varStr)
            ElseIf var.variableType = VariableType.String Then
                cbCol.Items.Add(varStr)
            End If
        Next
        cbWs.Text = cmd.v_Worksheet
        ' v_Type 0 means rows and 1 means columns, and v_Begin appears only in the box matching
        ' that type.
        rbRow.Checked = cmd.v_Type = 0
        rbCol.Checked = cmd.v_Type = 1
        cbRow.Text = If(rbRow.Checked, cmd.v_Begin, "")
        cbCol.Text = If(rbCol.Checked, cmd.v_Begin, "")
        cbCount.Text = cmd.v_Count
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If String.IsNullOrEmpty(cbWs.Text) Then
            CommHelper.MSGTT(CStrSheet.Pls_Select & CStrSheet.Excel_Worksheet)
        ElseIf rbRow.Checked AndAlso Not RPAHelper.IsVariable(cbRow.Text) Then
            CommHelper.MSGTT(CStrSheet.Pls_Select & CStrSheet.Variable)
        ElseIf rbCol.Checked AndAlso Not RPAHelper.IsVariable(cbCol.Text) Then
            CommHelper.MSGTT(CStrSheet.Pls_Select & CStrSheet.Variable)
        Else
            Dim cmd As ExcelWorksheetInsRowColCommand = selectedCommand
            cmd.v_Worksheet = cbWs.Text
            cmd.v_Type = If(rbRow.Checked, 0, 1)
            ' v_Begin takes whichever start box matches the selected type.
            cmd.v_Begin = If(rbCol.Checked, cbCol.Text, cbRow.Text)
            cmd.v_Count = cbCount.Text
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, so the label and the visible start box follow either
    ''' change.
    ''' </summary>
    Private Sub rbCol_CheckedChanged(sender As Object, e As EventArgs) Handles rbCol.CheckedChanged, rbRow.CheckedChanged
        If rbRow.Checked Then
            lblBegin.Text = CStrSheet.BeginIndex
        Else
            lblBegin.Text = CStrSheet.BeginCol
        End If
        cbCol.Visible = rbCol.Checked
        cbRow.Visible = rbRow.Checked
    End Sub
End Class
End Namespace
