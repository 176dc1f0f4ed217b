Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex
    ''' <summary>Puts the active workbook's sheets into the order the user arranges in the list.</summary>
    Public Class WsOrder_Form
        Inherits Form

        Private WithEvents ListBox1 As New ListBox With {.Dock = DockStyle.Fill}
        Private WithEvents btnUp As New Button With {.Text = "上移", .Dock = DockStyle.Top}
        Private WithEvents btnDown As New Button With {.Text = "下移", .Dock = DockStyle.Top}
        Private WithEvents btnOK As New Button With {.Text = "确定", .Dock = DockStyle.Bottom}
        ''' <summary>
        ''' Fixed when the form opens, so activating another workbook while the form is up does not
        ''' change which workbook OK reorders.
        ''' </summary>
        Private ReadOnly wb As Workbook

        Public Sub New()
            Text = "工作表排序"
            Width = 320
            Height = 400
            StartPosition = FormStartPosition.CenterScreen
            Dim side As New Panel With {.Dock = DockStyle.Right, .Width = 80}
            ' btnDown is added before btnUp because the last-added Top-docked control takes the
            ' top edge, which puts btnUp above btnDown.
            side.Controls.Add(btnDown)
            side.Controls.Add(btnUp)
            Controls.Add(ListBox1)
            Controls.Add(side)
            Controls.Add(btnOK)
            ' Needs an active workbook; the Worksheets collection is listed in its current tab
            ' order, which is the starting order the user rearranges.
            wb = AddInGlobals.AddInState._excelApp.ActiveWorkbook
            For Each ws As Worksheet In wb.Worksheets
                ListBox1.Items.Add(ws.Name)
            Next
        End Sub

        ''' <summary>
        ''' Moves the selected entry by delta (-1 up, +1 down) and reselects it so repeated clicks
        ''' keep moving the same sheet; with 5 entries, index 4 and delta +1 gives 5, not below
        ''' Count, so nothing happens, and no selection (-1) exits too.
        ''' </summary>
        Private Sub MoveItem(ByVal delta As Integer)
            Dim i As Integer = ListBox1.SelectedIndex
            If i < 0 OrElse i + delta < 0 OrElse i + delta >= ListBox1.Items.Count Then Exit Sub
            Dim item As Object = ListBox1.Items(i)
            ListBox1.Items.RemoveAt(i)
            ListBox1.Items.Insert(i + delta, item)
            ListBox1.SelectedIndex = i + delta
        End Sub

        Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
            MoveItem(-1)
        End Sub

        Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
            MoveItem(1)
        End Sub

        Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
            ' The backup copy is saved before any sheet moves, and RegisterUndo is called only
            ' after every move is done.
            WorkbookBackup.BackupManager.SaveBackupCopy(wb)
            ' Walks the list from last to first and moves each sheet in front of the current first
            ' worksheet, so the first entry is moved last and ends up first: for A, B, C it moves
            ' C, then B before C, then A before B, giving A, B, C.
            For i As Integer = ListBox1.Items.Count - 1 To 0 Step -1
                Dim ws As Worksheet = wb.Worksheets(CStr(ListBox1.Items(i)))
                ws.Move(Before:=wb.Worksheets(1))
            Next
            WorkbookBackup.BackupManager.RegisterUndo("工作表排序完成")
            DialogResult = DialogResult.OK
            Close()
        End Sub
    End Class
End Namespace
