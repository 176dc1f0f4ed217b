Namespace VelnoMex
    ''' <summary>Edits the input lists: an address and its entries (comma separated) per list.</summary>
    Public Class InputListManager_Form
        Inherits Form

        ''' <summary>
        ''' Rows are added in the order of InputListService.Lists, so a row's index is also the
        ''' list's index. btnDelete_Click depends on this.
        ''' </summary>
        Private ListBox1 As New ListBox With {.Dock = DockStyle.Fill}
        Private txtAddress As New TextBox With {.Dock = DockStyle.Top}
        Private txtEntries As New TextBox With {.Dock = DockStyle.Top}
        Private WithEvents btnAdd As New Button With {.Text = "添加", .Dock = DockStyle.Bottom}
        Private WithEvents btnDelete As New Button With {.Text = "删除", .Dock = DockStyle.Bottom}

        Public Sub New()
            Text = "输入列表管理"
            Width = 360
            Height = 380
            StartPosition = FormStartPosition.CenterScreen
            ' Docking gives the control added last the outermost place. Top to bottom, the layout
            ' is: address label, address box, entries label, entries box, the list filling the
            ' rest, then Add, then Delete at the very bottom.
            Controls.Add(ListBox1)
            Controls.Add(txtEntries)
            Controls.Add(New Label With {.Text = "列表项（逗号分隔）：", .Dock = DockStyle.Top})
            Controls.Add(txtAddress)
            Controls.Add(New Label With {.Text = "区域地址：", .Dock = DockStyle.Top})
            Controls.Add(btnAdd)
            Controls.Add(btnDelete)
            ' TryCast gives Nothing when the selection is not cells, for example a shape, and the
            ' address box is then left empty. Address(False, False) writes a relative address such
            ' as B2:D5.
            Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(AddInGlobals.AddInState._excelApp.Selection, Microsoft.Office.Interop.Excel.Range)
            If sel IsNot Nothing Then txtAddress.Text = sel.Address(False, False)
            RefreshList()
        End Sub

        Private Sub RefreshList()
            ListBox1.Items.Clear()
            For Each l As InputListService.InputList In InputListService.Lists
                ListBox1.Items.Add(l.Address & "：" & String.Join(",", l.Entries))
            Next
        End Sub

        Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
            ' Both boxes must hold text. The address is trimmed, but the entries are split on
            ' commas without trimming, so "a, b" stores " b" with its space.
            If txtAddress.Text.Trim() = "" Or txtEntries.Text.Trim() = "" Then Exit Sub
            InputListService.Lists.Add(New InputListService.InputList With {.Address = txtAddress.Text.Trim(), .Entries = txtEntries.Text.Split(","c)})
            ' The list is written to disk at once, then the list box is rebuilt from Lists so its
            ' indices match again.
            InputListService.SaveLists()
            RefreshList()
        End Sub

        Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
            ' SelectedIndex is -1 when no row is selected, so nothing is removed.
            If ListBox1.SelectedIndex < 0 Then Exit Sub
            InputListService.Lists.RemoveAt(ListBox1.SelectedIndex)
            InputListService.SaveLists()
            RefreshList()
        End Sub
    End Class
End Namespace
