Imports System.Windows.Forms
Imports Xunit

<Collection("AddIn")>
Public Class IniTests

    ''' <summary>
    ''' Shared fixture injected by xUnit through the constructor. The "AddIn" collection makes these
    ''' tests run one after another with the other classes in that collection, never in parallel.
    ''' </summary>
    Private ReadOnly f As AddInFixture

    Public Sub New(fixture As AddInFixture)
        f = fixture
    End Sub

    <Fact>
    Public Sub UndoSwitchSavedOnSettingFormLastsPastARestart()
        ' Setting_Form writes the switch to RibbonFx.INI through FastINI (kernel32, under Mono its stand-in);
        ' the start (BackupManager.Initialize) reads it back, turned on and then replaced by off.
        Dim bm = GetType(Global.VelnoMex.ThisAddIn).Assembly.GetType("WorkbookBackup.BackupManager")
        Try
            For Each onOff In {True, False}
                Dim frm As New Global.VelnoMex.Setting_Form()
                frm.Show()
                Application.DoEvents()
                DirectCast(frm.Controls.Find("ck_enableUndo", True)(0), CheckBox).Checked = onOff
                ' While the save button's click is running, each idle pass closes every open form
                ' except the settings form. A box the save shows therefore cannot leave
                ' PerformClick waiting.
                Dim closer As EventHandler = Sub(s, e)
                                                 For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                                     If box IsNot frm Then box.Close()
                                                 Next
                                             End Sub
                AddHandler Application.Idle, closer
                Try
                    DirectCast(frm.Controls.Find("btn_saveRegluar", True)(0), Button).PerformClick()
                Finally
                    ' The idle handler is removed before the next pass or test, so it cannot close
                    ' forms that belong to them.
                    RemoveHandler Application.Idle, closer
                    frm.Close()
                End Try
                ' Enabled is first set to the opposite of the saved value. Only Initialize reading
                ' the file back can make the assertion pass, for both True and False.
                bm.GetField("Enabled").SetValue(Nothing, Not onOff)
                bm.GetMethod("Initialize").Invoke(Nothing, Nothing)
                Assert.Equal(onOff, CBool(bm.GetField("Enabled").GetValue(Nothing)))
            Next
        Finally
            ' The INI file is deleted even when an assertion fails, so later tests start without a
            ' saved switch.
            IO.File.Delete(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RibbonFx.INI"))
        End Try
    End Sub
End Class
