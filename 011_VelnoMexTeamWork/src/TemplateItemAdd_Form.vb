' Collects a display name and a worksheet range, then appends an entry with the range's workbook
' path, sheet name and address to the saved template list. The range box starts from the current
' Excel selection.
Imports System.Windows.Forms
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Public Class TemplateItemAdd_Form

    Private Sub TemplateItemAdd_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Errors reading the selection are skipped so the form still opens.
        On Error Resume Next
        If GLB.xlApp.Selection IsNot Nothing Then
            Textbox_rng1.Init(GLB.xlApp.Selection)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Checks run in order, and the first failure shows a message and leaves the dialog open.
        If tb_name.Text.Trim = "" Then
            CommHelper.MSGTT("名称不能为空！", MsgBoxStyle.Information, "数据助手")
        ElseIf Textbox_rng1.GetRange Is Nothing Then
            CommHelper.MSGTT("底稿区域不能为空！", MsgBoxStyle.Information, "数据助手")
        Else
            Dim xlapp As Microsoft.Office.Interop.Excel.Range = Textbox_rng1.GetRange()
            Dim ws0 As Microsoft.Office.Interop.Excel.Worksheet = xlapp.Worksheet
            Dim wb0 As Microsoft.Office.Interop.Excel.Workbook = ws0.Parent

            ' The stored path must point to a file on disk, so unsaved workbooks are refused.
            If IO.File.Exists(wb0.FullName) = False Then
                CommHelper.MSGTT("此文件未保存！无法继续", MsgBoxStyle.Information, "数据助手")
                Exit Sub
            End If
            Dim name As String = tb_name.Text.Trim
            Dim bValid As Boolean = FavManager.Fav_IsVaildRibbonName(name)
            If bValid = False Then
                CommHelper.MSGTT("名称不合法！请重新输入。必须是字母、数字、中文、下划线和点，长度不超过30个字符！", MsgBoxStyle.Information, "数据助手")
                Exit Sub
            End If

            Dim itm As New Template.TmpltItem
            itm.showName = name
            itm.fp = wb0.FullName
            itm.sheetName = ws0.Name
            ' Relative address without dollar signs, for example B2:D10.
            itm.addr = xlapp.Address(False, False)
            Dim list As New List(Of Template.TmpltItem)
            ' The whole list is read, extended and saved back; duplicate names are not checked.
            Template.Template_ReadSetting(list)
            list.Add(itm)
            Template.Template_SaveSetting(list)

            CommHelper.MSGTT("已添加", MsgBoxStyle.OkOnly, "数据助手")
            ' Setting DialogResult closes the modal dialog.
            Me.DialogResult = DialogResult.OK

        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
