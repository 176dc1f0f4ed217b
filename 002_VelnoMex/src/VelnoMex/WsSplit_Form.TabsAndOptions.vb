' Drives the worksheet-split form's tab previews, option toggles and layout, and starts a split
' from the active sheet. Button4_Click checks the input, backs up the workbook, hands the active
' sheet to Split1_ through mSrcWs and then completes the backup. ResizeSaveOptions and
' CollapseMoreOptions grow or shrink the form by a fixed panel height, so each grow must later be
' matched by a shrink. Option Compare Text makes the literal text checks on link captions and the
' fixed-name box case-insensitive.
Option Compare Text
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Namespace VelnoMex
Partial Public Class WsSplit_Form
    Inherits Component.MyForm


    ''' <summary>
    ''' Captured from the Excel application on each split click and reused for validation, backup
    ''' and the split itself.
    ''' </summary>
    Dim activews As Microsoft.Office.Interop.Excel.Worksheet

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

        On Error Resume Next


        ' Refreshes the preview picture so it matches the tab that is now selected.
        Call ShowPreviewImage()


    End Sub


    Private Sub ShowPreviewImage()
        '显示示例图片
        On Error Resume Next

        ' Any index other than 0, 1 or 2 leaves the previous image in place.
        If TabControl1.SelectedIndex = 0 Then
            PictureBox1.Image = My.Resources.拆分工作表
        ElseIf TabControl1.SelectedIndex = 1 Then
            PictureBox1.Image = My.Resources.选择要拆分的列
        ElseIf TabControl1.SelectedIndex = 2 Then
            PictureBox1.Image = My.Resources.拆分工作表2
        End If

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        On Error Resume Next

        ' Because of On Error Resume Next, any failure here or later skips only that statement, so
        ' the Nothing check is the only guard.
        activews = GLB.xlApp.ActiveSheet
        If activews Is Nothing Then
            CommHelper.MSGTT(其他1, vbOKOnly, "提示")
            Exit Sub
        Else
        End If

        If Me.ckSumfx3.Checked Then
            Dim delstr As String = Me.txtSumCol3.Text
            ' The sum-column list is checked only when that option is ticked. An empty box or a
            ' list such as "A,1" stops the split here.
            If delstr = "" OrElse Not IsValidColumnList(delstr) Then
                CommHelper.MSGTT(求和列格式错误, vbOKOnly, "提示")
                Exit Sub
            End If
        End If

        ' Warns when the used range already spans every sheet column, but still goes on with the
        ' split.
        If activews.UsedRange.Columns.Count >= activews.Columns.Count Then
            CommHelper.MSGTT(ResText.FormatArray(目标数据太多, "Excel2007ColCount", activews.Columns.Count), MsgBoxStyle.Information, "提示")
        End If


        ' Backs up the workbook before the sheet changes so that Backup_DoOK can finish the
        ' operation afterwards.
        Call Backup.Backup_File(activews.Parent)


        ' Both buttons stay disabled during the split. Under Resume Next, an error raised inside
        ' Split1_ resumes at the next line, so they are re-enabled anyway.
        Button4.Enabled = False
        Button7.Enabled = False
        Button4.Text = 正在拆分
        mSrcWs = activews : Call Split1_()
        Button4.Text = 拆分工作表
        Button4.Enabled = True
        Button7.Enabled = True

        Call Backup.Backup_DoOK(拆分工作表操作)


    End Sub


    Private Sub ckSaveToWb3_CheckedChanged(sender As Object, e As EventArgs) Handles ckSaveToWb3.CheckedChanged

        Call UpdateSaveToWb3()

    End Sub


    Private Sub UpdateSaveToWb3()

        Panel4.Visible = ckSaveToWb3.Checked
        ckSheetKeep3.Visible = ckSaveToWb3.Checked
        If ckSaveToWb3.Checked Then
            ' Removes any full-width comma first, so ticking the box repeatedly adds at most one
            ' trailing comma.
            ckSaveToWb3.Text = ckSaveToWb3.Text.Replace("，", "") & "，"
            ' Grows the layout only when the revealed panel would extend past the bottom of its
            ' group box.
            If Panel4.Top + Panel4.Height > GroupBox10.Height Then ResizeSaveOptions(True)
        Else
            ckSaveToWb3.Text = ckSaveToWb3.Text.Replace("，", "")
            ' Shrinks only when none of the three save-to-workbook boxes is ticked and the panel
            ' already fits, so one shrink follows one grow.
            If Not ckSavetoWb.Checked And Not ckSaveToWb2.Checked And Panel4.Top + Panel4.Height < GroupBox10.Height Then ResizeSaveOptions(False)
        End If

    End Sub

    '打开文件夹按钮 的选择路径
    Private Sub BtnSelectFolder3_Click(sender As Object, e As EventArgs) Handles BtnSelectFolder3.Click

        On Error Resume Next

        Dim FolderBrowserDialog1 As New FolderBrowserDialog()

        FolderBrowserDialog1.Description = 选择文件夹

        ' Cancelling leaves the folder box and its tooltip unchanged.
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then

        Else
            Exit Sub
        End If

        '将选定的文件夹赋值给文本框
        Dim path As String = FolderBrowserDialog1.SelectedPath
        ' The tooltip shows the full path even when the text box is too narrow to display it.
        Me.ToolTip1.SetToolTip(TBFolder3, path)
        TBFolder3.Text = path
    End Sub


    Private Sub ckAddSumfx_CheckedChanged(sender As Object, e As EventArgs) Handles ckAddSumfx.CheckedChanged

        txtSumCol.Visible = ckAddSumfx.Checked
        Label24.Visible = ckAddSumfx.Checked

    End Sub


    Private Sub ckSumfx3_CheckedChanged(sender As Object, e As EventArgs) Handles ckSumfx3.CheckedChanged

        txtSumCol3.Visible = ckSumfx3.Checked
        Label28.Visible = ckSumfx3.Checked

    End Sub

    Private Sub ckAddSumfx2_CheckedChanged(sender As Object, e As EventArgs) Handles ckAddSumfx2.CheckedChanged

        txtSumCol2.Visible = ckAddSumfx2.Checked
        Label27.Visible = ckAddSumfx2.Checked

    End Sub


    Private Function IsValidColumnList(text As String)

        ' Spaces and full-width commas are removed before matching. For example, " A, b ,AC"
        ' becomes "A,b,AC", which passes, while "A,,B" and "A1" fail.
        Dim s As String = text.Trim().Replace(" ", "").Replace("，", "")
        If String.IsNullOrEmpty(s) Then
            Return False
        Else
            Dim allStr = s.Split(","c)
            ' Requires one or more letter-only column names separated by single ASCII commas, with
            ' no leading or trailing comma.
            Dim pattern As String = "^[a-zA-Z]+(,[a-zA-Z]+)*$"
            Return System.Text.RegularExpressions.Regex.IsMatch(s, pattern)
        End If

    End Function


    Private Sub lbtnMore_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbtnMore.LinkClicked, lbtnMore2.LinkClicked, lbtnMore3.LinkClicked
        ' All three links share this handler, but it reads only lbtnMore. This works because
        ' CollapseMoreOptions always gives all three links the same caption.
        If lbtnMore.Text = "更多选项" Then
            Call CollapseMoreOptions(False)
        Else
            Call CollapseMoreOptions(True)
        End If

    End Sub


    Private Sub ResizeSaveOptions(tf As Boolean)

        ' Panel3's height is the step for every control, so growing and then shrinking returns
        ' each one to its starting size and position.
        Dim hh As Integer = Panel3.Height
        If tf = False Then

            Me.Height -= hh
            GroupBox4.Height -= hh
            GroupBox7.Height -= hh
            GroupBox10.Height -= hh
            GroupBox3.Height -= hh
            PictureBox1.Height -= hh
            TabControl1.Height -= hh
            Button1.Top -= hh
            Button2.Top -= hh
            Button3.Top -= hh
            Button5.Top -= hh
            Button4.Top -= hh
            Button7.Top -= hh
        Else
            Me.Height += hh
            GroupBox4.Height += hh
            GroupBox7.Height += hh
            GroupBox10.Height += hh
            GroupBox3.Height += hh
            PictureBox1.Height += hh
            TabControl1.Height += hh
            Button1.Top += hh
            Button2.Top += hh
            Button3.Top += hh
            Button5.Top += hh
            Button4.Top += hh
            Button7.Top += hh
        End If

    End Sub


    Private Sub CollapseMoreOptions(tf As Boolean)

        ' PanelMore1's height is used as the step for all three tabs' extra-options panels.
        Dim hh As Integer = Me.PanelMore1.Height

        ' True collapses the panels. The form, the upper group boxes, the preview and the tab
        ' control shrink, and the lower save group boxes and the buttons move up by the same
        ' amount.
        If tf = True Then
            Me.Height -= hh
            Me.lbtnMore.Text = "更多选项"
            Me.lbtnMore2.Text = "更多选项"
            Me.lbtnMore3.Text = "更多选项"
            Me.PanelMore1.Visible = False
            Me.PanelMore2.Visible = False
            Me.PanelMore3.Visible = False



            GroupBox2.Height -= hh
            GroupBox6.Height -= hh
            GroupBox9.Height -= hh


            GroupBox3.Height -= hh
            PictureBox1.Height -= hh
            TabControl1.Height -= hh
            GroupBox4.Top -= hh
            GroupBox7.Top -= hh
            GroupBox10.Top -= hh
            Button1.Top -= hh
            Button2.Top -= hh
            Button3.Top -= hh
            Button5.Top -= hh
            Button4.Top -= hh
            Button7.Top -= hh
        Else
            Me.Height += hh
            Me.lbtnMore.Text = "收起选项"
            Me.lbtnMore2.Text = "收起选项"
            Me.lbtnMore3.Text = "收起选项"
            Me.PanelMore1.Visible = True
            Me.PanelMore2.Visible = True
            Me.PanelMore3.Visible = True

            GroupBox2.Height += hh
            GroupBox6.Height += hh
            GroupBox9.Height += hh
            GroupBox3.Height += hh
            PictureBox1.Height += hh
            TabControl1.Height += hh
            GroupBox4.Top += hh
            GroupBox7.Top += hh
            GroupBox10.Top += hh

            Button1.Top += hh
            Button2.Top += hh
            Button3.Top += hh
            Button5.Top += hh
            Button4.Top += hh
            Button7.Top += hh
        End If


    End Sub


    Private Sub cbKey_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbKey.SelectedIndexChanged
        ' Index 0 clears the fixed-name box only if it still holds the default text. Other indices
        ' fill it with that default only when it is empty, so typed text survives switching back
        ' and forth.
        If Me.cbKey.SelectedIndex = 0 Then
            Me.Label6.Text = KeepFixedName
            If Me.tbFixedName.Text = 首行标记实体单位 Then
                Me.tbFixedName.Text = ""
            End If
        Else

            Me.Label6.Text = KeepFixedNameOnCurCol
            If Me.tbFixedName.Text = "" Then
                Me.tbFixedName.Text = 首行标记实体单位
            End If
        End If

    End Sub


    Private Sub ckDelCol_CheckedChanged(sender As Object, e As EventArgs) Handles ckDelCol.CheckedChanged

        ' The delete-column box and its label are shown only while the option is ticked.
        txtDelCol.Visible = ckDelCol.Checked
        Label25.Visible = ckDelCol.Checked

    End Sub


    Private Sub ckDelCol2_CheckedChanged(sender As Object, e As EventArgs) Handles ckDelCol2.CheckedChanged

        txtDelCol2.Visible = ckDelCol2.Checked
        Label26.Visible = ckDelCol2.Checked
    End Sub

End Class
End Namespace
