' Writes the full path of one user-chosen file into a target Excel cell, then moves the target one
' row down or one column right, so repeated picks fill consecutive cells.
Imports System.IO
Imports Microsoft.Office.Interop
Imports Newtonsoft.Json
Imports VelnoMex.Constant

Public Class SelectOneAttach_Form

    Private Sub SelectOneAttach_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' The target starts at the active cell; any error here is skipped silently.
        Textbox_rng1.Init(GLB.xlApp.ActiveCell)

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim ofd As New OpenFileDialog  '选择文件
        ofd.Title = "请选择文件(可按住Ctrl、Shift等进行多选)"
        ofd.Filter = "所有文件|*.*|Excel文件|*.xl*"
        ofd.Multiselect = False
        If ofd.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim path As String = ofd.FileName
        Dim rng As Excel.Range = Textbox_rng1.GetRange
        If rng Is Nothing Then
            MsgBox("请选择有效的目标单元格")
            Exit Sub
        End If
        ' Only the top-left cell of a multi-cell target gets the path.
        rng.Cells(1, 1).value = path
        If Me.RadioButton1.Checked Then
            Textbox_rng1.SetRange(rng.Offset(1, 0))
            rng.Offset(1, 0).Select()
        Else
            Textbox_rng1.SetRange(rng.Offset(0, 1))
            rng.Offset(0, 1).Select()

        End If

    End Sub
End Class
