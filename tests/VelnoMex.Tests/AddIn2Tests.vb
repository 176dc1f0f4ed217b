Imports System.Windows.Forms
Imports Xunit

<Collection("AddIn")>
Public Class AddIn2Tests

    Private ReadOnly f As AddInFixture

    Public Sub New(fixture As AddInFixture)
        f = fixture
    End Sub

    <Fact>
    Public Sub SettingFormSwitchesUndoOn()
        Dim enabled = GetType(Global.VelnoMex.ThisAddIn).Assembly.GetType("WorkbookBackup.BackupManager").GetField("Enabled")
        enabled.SetValue(Nothing, False)
        Dim frm As New Global.VelnoMex.Setting_Form()
        frm.Show()
        Application.DoEvents()
        DirectCast(frm.Controls.Find("ck_enableUndo", True)(0), CheckBox).Checked = True
        ' Saving ends in a message box ("参数已保存."), which is closed as soon as it shows.
        Dim closer As EventHandler = Sub(s, e)
                                         For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                             If box IsNot frm Then box.Close()
                                         Next
                                     End Sub
        AddHandler Application.Idle, closer
        Try
            DirectCast(frm.Controls.Find("btn_saveRegluar", True)(0), Button).PerformClick()
        Finally
            RemoveHandler Application.Idle, closer
            frm.Close()
        End Try
        Assert.True(CBool(enabled.GetValue(Nothing)))
    End Sub
End Class
