''' <summary>
''' Modal picker for one stored configuration, which reloads the shared list on load and shows each
''' item's name and summary. OK succeeds only with exactly one selected row and leaves that name in
''' m_SelectName for the caller. Setting DialogResult closes the dialog.
''' </summary>
Public Class OppositeItemSelect_Form
    Public m_SelectName As String = ""
    Private Sub OppositeItemSelect_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        OppositeSettingMag.ReadSetting()
        ListView1.View = View.Details
        ListView1.FullRowSelect = True
        ListView1.Columns.Clear()
        ListView1.Columns.Add("配置名称", 130)
        ListView1.Columns.Add("详情", 170)
        refreshLv()
    End Sub
    Private Sub refreshLv()
        ListView1.Items.Clear()
        For Each item In OppositeSettingMag.lst
            ListView1.Items.Add(item.name).SubItems.Add(item.GenShowString())
        Next

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' With no rows or several rows selected, the click is ignored and the dialog stays open.
        If ListView1.SelectedItems.Count <> 1 Then Return
        m_SelectName = ListView1.SelectedItems(0).Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
