Namespace VelnoMex
    ''' <summary>Picks one of the saved sheet-name schemes (WordSheetNameConfiger) by its name.</summary>
    Public Class WordSheetNameSelect_Form
        Inherits Form

        ''' <summary>
        ''' Holds the chosen scheme's name, set only by the OK handler; a form closed any other way
        ''' leaves it at its initial value, so DialogResult, not this field, tells whether a choice
        ''' was made.
        ''' </summary>
        Public m_SelectName As String = ""
        Private WithEvents ListBox1 As New ListBox With {.Dock = DockStyle.Fill}
        Private WithEvents btnOK As New Button With {.Text = "确定", .Dock = DockStyle.Bottom}

        Public Sub New()
            Text = "选择工作表名称方案"
            Width = 300
            Height = 320
            StartPosition = FormStartPosition.CenterScreen
            ' The list is added before the button because docking runs from the last-added
            ' control: btnOK claims the bottom strip first and the list fills the rest.
            Controls.Add(ListBox1)
            Controls.Add(btnOK)
            AcceptButton = btnOK
            Dim items As New List(Of WordSheetNameItem)
            ' ReadConfig fills the list it is handed, and the names go into the list box in that
            ' same order.
            WordSheetNameConfiger.ReadConfig(items)
            For Each item As WordSheetNameItem In items
                ListBox1.Items.Add(item.name)
            Next
            ' Preselecting the first scheme lets Enter, through AcceptButton, confirm at once;
            ' with no schemes saved nothing is selected.
            If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
        End Sub

        ''' <summary>
        ''' Serves both the OK click and a double-click on the list; with nothing selected, as with
        ''' an empty list, it returns and the form stays open.
        ''' </summary>
        Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click, ListBox1.DoubleClick
            If ListBox1.SelectedItem Is Nothing Then Exit Sub
            m_SelectName = CStr(ListBox1.SelectedItem)
            DialogResult = DialogResult.OK
            Close()
        End Sub
    End Class
End Namespace
