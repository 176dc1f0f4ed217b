''' <summary>
''' The main window: runs the detection into glb.gDet, shows it, opens ShowSolution_Form, and offers the
''' registrations that ShowSolution_Form points to under 高级 》插件注册.
''' </summary>
Public Class Main_Form

    ''' <summary>
    ''' Detection runs when the window loads, so the result is shown at once.
    ''' </summary>
    Private Sub Main_Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RunDetect()
    End Sub

    Public Sub RunDetect()
        ' Detect also stores its result in glb.gDet, which ShowSolution_Form reads.
        Dim d As DetectResult = glb.Detect()
        Dim ver45 As String = ""
        ' This is called again only to get the version text, since DetectResult keeps just whether
        ' .NET 4.5+ is present.
        DetectNet.IsNet45PlusInstalled(ver45)
        Dim yn = Function(b As Boolean) If(b, "是", "否")
        ' With Office found, the line reads like "2010（64位）sp2"; officeSP is empty when no service
        ' pack is matched.
        Dim s As String = "Office版本：" & If(d.officeVer = "", "未找到", d.officeVer & "（" & d.officeBits & "位）" & d.officeSP) & vbCrLf &
            "完整版：" & yn(d.isOfficeFull) & "    家庭学生版：" & yn(d.isOfficeStudentVer) & "    绿色版：" & yn(d.isOfficeGreen) & vbCrLf &
            ".Net2.0：" & yn(d.hasNet20) & "    .Net3.5：" & yn(d.hasNet35) & "    .Net4.0：" & yn(d.hasNet40) &
            "    .Net4.5+：" & If(d.hasNet45Plus, ver45, "否") & vbCrLf &
            "PIA2007：" & yn(d.hasPIA2007) & "    PIA2010：" & yn(d.hasPIA2010) & vbCrLf &
            "加载项：" & If(d.isVelnoMexInstalled, AddinReger.GetAddinFullPath(glb.AddinName), "未安装") & vbCrLf &
            "加载项注册（LoadBehavior）：" & AddinReger.GetAddinLoadBehavior(glb.AddinName) & "    正常：" & yn(d.isVelnoMexRegOK) & vbCrLf
        Me.txtResult.Text = s
    End Sub

    Private Sub btnDetect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDetect.Click
        RunDetect()
    End Sub

    Private Sub btnSolution_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSolution.Click
        Dim frm As New ShowSolution_Form
        ' The solution window is modal and owned by this window.
        frm.ShowDialog(Me)
    End Sub

    Private Sub btnAdvanced_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        ' The menu opens right under the button: x 0 and y equal to the button's height.
        Me.cmsAdvanced.Show(Me.btnAdvanced, 0, Me.btnAdvanced.Height)
    End Sub

    ''' <summary>
    ''' One handler serves all four menu items, and sender decides which registration runs. The
    ''' final branch can only be mnuUnRegAddinStudent.
    ''' </summary>
    Private Sub mnuRegItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRegAddin.Click, mnuRegAddinStudent.Click, mnuUnRegAddin.Click, mnuUnRegAddinStudent.Click
        If sender Is mnuRegAddin Then
            AddinReger.DoRegAddin(glb.AddinName)
        ElseIf sender Is mnuRegAddinStudent Then
            AddinReger.DoRegAddin_StudentVersion(glb.AddinName)
        ElseIf sender Is mnuUnRegAddin Then
            AddinReger.DoUnRegAddin(glb.AddinName)
        Else
            AddinReger.DoUnRegAddin_StudentVersion(glb.AddinName)
        End If
        ' Detection runs again so the text shows the registration state after the change.
        RunDetect()
    End Sub
End Class
