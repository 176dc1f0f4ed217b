' Base form for the add-in's dialogs. The constructor makes a fixed-size, centred window that has
' a help button. Clicking help asks Tip.GetHelpUrl_ByFormName for a URL keyed by the form's Name
' and opens it. The protected Save/Load pairs keep control values through RegistryHelper, keyed by
' form Name and control Name, so a value only comes back if the form and control keep the same
' names between saving and loading.
Imports Dialogs

Namespace VelnoMex
Public Class MyForm
    Sub New()
        MyBase.New()

        '设置窗体样式
        '窗体样式设定（设置窗体为无最大、最小化按钮；Helpbutton显示，故可使用帮助信息）
        Me.MaximizeBox = False       '无最大化按钮
        Me.MinimizeBox = False       '无最小化按钮
        ' WinForms only draws the help button when both MaximizeBox and MinimizeBox are False, so
        ' the two lines above are needed for it to appear.
        Me.HelpButton = True         '显示帮助按钮
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle   '无法拖拽窗体大小
        Me.StartPosition = Windows.Forms.FormStartPosition.CenterScreen  '开始位置为屏幕中央
        Me.ShowInTaskbar = True          '显示任务栏标题

    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnHelpButtonClicked(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnHelpButtonClicked(e)
        Try
            ' An empty string comes back both when the request fails and when the server reply is
            ' not an absolute http or https URL. Any exception here or from Process.Start is
            ' ignored by the empty Catch.
            Dim url As String = Tip.GetHelpUrl_ByFormName(Me.Name)
            If url = "" Then
                MessageDialogs.ShowMessage("功能正在开发中，敬请期待……", MsgBoxStyle.Information)
                Return
            End If
            ' The URL is handed to the shell, which opens it with the default handler for web
            ' links.
            System.Diagnostics.Process.Start(url)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub 窗体加载(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

#Region "用于保存窗体上的控件的值"
    ''' <summary>
    ''' 存储控件值
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <remarks></remarks>
    Protected Sub SaveCtlV(ByVal ctl As Control)
        ' Any error just moves execution to the next statement. In LoadCtlV, for example, an empty
        ' stored value with a Nothing default makes ToString fail, and the box is then set to "".
        On Error Resume Next
        ' The match is on the exact type name. Classes derived from TextBox, and all other control
        ' types, fall through and are neither saved nor loaded.
        Select Case ctl.GetType().FullName
            Case GetType(TextBox).FullName
                Dim box As TextBox = CType(ctl, TextBox)

                RegistryHelper.SetValue("VelnoMex2006", Me.Name, box.Name, box.Text)

        End Select
    End Sub
    ''' <summary>
    ''' 加载控件值
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <param name="defalutVale"></param>
    ''' <remarks></remarks>
    Protected Sub LoadCtlV(ByVal ctl As Control, ByVal defalutVale As Object)
        On Error Resume Next
        Select Case ctl.GetType().FullName
            Case GetType(TextBox).FullName
                Dim box As TextBox = CType(ctl, TextBox)

                Dim storedText As String = RegistryHelper.GetValue("VelnoMex2006", Me.Name, box.Name, "")
                ' An empty stored value is treated as missing, so a TextBox that was saved empty
                ' is reloaded with the default instead.
                If storedText = "" Then
                    storedText = defalutVale.ToString()
                End If
                box.Text = storedText
        End Select
    End Sub


    ''' <summary>
    ''' 保存窗体上的TextBox的值
    ''' </summary>
    ''' <param name="box"></param>
    ''' <remarks></remarks>
    Protected Sub SaveTextboxValue(ByVal box As TextBox)
        On Error Resume Next
        RegistryHelper.SetValue("VelnoMex2006", Me.Name, box.Name, box.Text)
    End Sub
    ''' <summary>
    ''' 加载窗体上的TextBox的值
    ''' </summary>
    ''' <param name="box"></param>
    ''' <remarks></remarks>
    Protected Sub LoadTextboxValue(ByVal box As TextBox, ByVal defalutVale As Object)
        On Error Resume Next
        Dim storedText As String = RegistryHelper.GetValue("VelnoMex2006", Me.Name, box.Name, "")
        ' As in LoadCtlV, an empty registry value is replaced by the default.
        If storedText = "" Then storedText = defalutVale.ToString
        box.Text = storedText
    End Sub

    ''' <summary>
    ''' 保存窗体上的RichTextBox的值
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <remarks></remarks>
    Protected Sub SaveRichTextboxValue(ByVal ctl As RichTextBox)
        On Error Resume Next
        RegistryHelper.SetValue("VelnoMex2006", Me.Name, ctl.Name, ctl.Text)
    End Sub
    ''' <summary>
    ''' 加载窗体上的RichTextBox的值
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <remarks></remarks>
    Protected Sub LoadRichTextboxValue(ByVal ctl As RichTextBox, ByVal defalutVale As Object)
        On Error Resume Next
        Dim storedText As String = RegistryHelper.GetValue("VelnoMex2006", Me.Name, ctl.Name, "")
        If storedText = "" Then storedText = defalutVale.ToString()

        ctl.Text = storedText
    End Sub

    ''' <summary>
    ''' 保存窗体上的数字控件
    ''' </summary>
    ''' <param name="numericCtl"></param>
    ''' <remarks></remarks>
    Protected Sub SaveNumbericValue(ByVal numericCtl As NumericUpDown)
        On Error Resume Next
        ' CStr formats the Decimal using the current culture, and CDec in LoadNumbericValue parses
        ' it the same way.
        RegistryHelper.SetValue("VelnoMex2006", Me.Name, numericCtl.Name, CStr(numericCtl.Value))
    End Sub
    Protected Sub LoadNumbericValue(ByVal numericCtl As NumericUpDown)
        On Error Resume Next
        Dim temp As String = RegistryHelper.GetValue("VelnoMex2006", Me.Name, numericCtl.Name, "")
        ' With nothing stored, the control keeps its current Value.
        If temp = "" Then
            Exit Sub
        End If
        ' A value outside Minimum..Maximum makes the setter throw. Resume Next skips that, so the
        ' control keeps its old value.
        numericCtl.Value = CDec(temp)
    End Sub
    Protected Sub LoadNumbericValue(ByVal numericCtl As NumericUpDown, ByVal defaultValue As Decimal)
        On Error Resume Next
        ' The default, as text, is passed as GetValue's fallback argument rather than being
        ' applied after the empty check.
        Dim temp As String = RegistryHelper.GetValue("VelnoMex2006", Me.Name, numericCtl.Name, defaultValue.ToString())
        If temp = "" Then
            Exit Sub
        End If
        numericCtl.Value = CDec(temp)
    End Sub

    ''' <summary>
    ''' 保存窗体上的CheckBox的值
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <remarks></remarks>
    Protected Sub SaveCheckBoxValue(ByVal ctl As CheckBox)
        On Error Resume Next
        ' The state is stored as the literal strings "True" and "False".
        RegistryHelper.SetValue("VelnoMex2006", Me.Name, ctl.Name, CStr(IIf(ctl.Checked, "True", "False")))
    End Sub
    ''' <summary>
    ''' 加载窗体上的CheckBox的值
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <param name="defaultValue"></param>
    ''' <remarks></remarks>
    Protected Sub LoadCheckBoxValue(ByVal ctl As CheckBox, ByVal defaultValue As Boolean)
        On Error Resume Next
        Dim temp As String = RegistryHelper.GetValue("VelnoMex2006", Me.Name, ctl.Name, CStr(IIf(defaultValue, "True", "False")))
        If temp = "" Then
            Exit Sub
        End If
        ' Only the exact text "True" checks the box. Any other stored text, "true" included,
        ' leaves it unchecked.
        ctl.Checked = CBool(IIf(temp = "True", True, False))
    End Sub

#End Region

End Class
End Namespace
