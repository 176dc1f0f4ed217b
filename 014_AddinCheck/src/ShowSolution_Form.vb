''' <summary>
''' Builds a numbered list of repair steps for an Excel add-in from detection results held in
''' glb.gDet, and shows it in a rich text box. The load handler appends one step for each failed
''' check, so which steps appear depends on flags set before the form opens. Typed characters are
''' discarded so the text cannot be edited, and clicking a link in the text opens it.
''' </summary>
Public Class ShowSolution_Form

    Private Sub ShowSolution_Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With On Error Resume Next, any line that fails is skipped, and the list built so far is
        ' still shown.
        On Error Resume Next
        Dim solutionCont As String = ""
        ' The running step number: each added step uses it and then increments it. This keeps the
        ' numbers consecutive when checks are skipped. For example, if only the .NET step fires,
        ' the steps read 1 (.NET), 2 (runtime) and 3 (restart).
        Dim i As Integer = 1
        solutionCont = "根据检测结果，解决步骤如下：" & vbCrLf
        ' A portable Office build ends the list here. It shows one unnumbered step, and every
        ' later check is skipped.
        If glb.gDet.isOfficeGreen = True Then
            solutionCont = solutionCont & "Office为绿色版，不支持插件。请下载完整版office：" & _
            "http://vendor.example/WenKu/Data/2016050422100278.html" & vbCrLf
            Me.RichTextBox1.Text = solutionCont
            Return
        End If
        If glb.gDet.isOfficeFull = False And (glb.gDet.officeVer = "2007" Or glb.gDet.officeVer = "2010") Then
            solutionCont = solutionCont & i & ".Office不是完整版，请检查确认office是完整安装。" & _
            "建议安装完整版office：" & _
            "http://vendor.example/WenKu/Data/2016050422100278.html" & vbCrLf
            i = i + 1
        End If
        If glb.gDet.isOfficeStudentVer = True Then
            solutionCont = solutionCont & i & ".Office为家庭学生版。请点击此工具主界面右下角 " & _
                "高级》插件注册 》注册FFCell加载项（学生版）" & vbCrLf
            i = i + 1
        End If
        ' .NET 4.0 is suggested only when neither 4.0 nor 4.5 or later was detected.
        If glb.gDet.hasNet40 = False And glb.gDet.hasNet45Plus = False Then
            solutionCont = solutionCont & i & _
            ".下载安装.Net4.0：" & _
            "https://download.microsoft.com/download/9/5/A/95A9616B-7A37-4AF6-BC36-D6EA96C8DAAE/dotNetFx40_Full_x86_x64.exe" & vbCrLf
            i = i + 1
        End If
        If glb.gDet.officeVer = "2007" And glb.gDet.hasNet20 = False Then
            solutionCont = solutionCont & i & _
            ".Office2007需下载安装.Net2.0：" & _
            "http://ftp-idc.pconline.com.cn/df5f4f6769e72cc7a5048535fb558334/pub/download/201010/Microsoft.NET_Framework_v2.0.exe" & vbCrLf
            i = i + 1
        End If
        ' This runtime step is added unconditionally. Past the early return, the list therefore
        ' always holds at least this step and the final restart step.
        solutionCont = solutionCont & i & ".下载安装VSTOR：" & _
            "https://download.microsoft.com/download/C/A/8/CA86DFA0-81F3-4568-875A-7E7A598D4C1C/vstor_redist.exe" & vbCrLf
        i = i + 1
        If glb.gDet.hasPIA2007 = False And glb.gDet.hasPIA2010 = False Then
            solutionCont = solutionCont & i & ".下载安装PIA2010 ：" & _
            "https://download.microsoft.com/download/C/1/D/C1D6DBBB-700D-4669-98CF-820AC3AE8E55/PIARedist.exe" & vbCrLf
            i = i + 1
        End If
        ' officeSP is compared with the exact lowercase text "sp3", and any other value adds the
        ' patch step.
        If glb.gDet.officeVer = "2007" And glb.gDet.officeSP <> "sp3" Then
            solutionCont = solutionCont & i & ".下载安装Office2007补丁sp3 ：" & _
            "https://download.microsoft.com/download/B/E/E/BEE808C7-AE99-49D3-B5CB-1FE4BE54EF4A/office2007sp3-kb2526086-fullfile-zh-cn.exe" & _
            vbCrLf
            i = i + 1
        End If
        If glb.gDet.officeVer = "2010" And glb.gDet.officeSP <> "sp2" Then
            Dim obtainOS As New GetOSystem
            ' A result of 32 selects the 32-bit patch, and any other value selects the 64-bit one.
            If obtainOS.GetOSBit = 32 Then
                '32位系统安装32位的sp补丁
                solutionCont = solutionCont & i & ".下载安装Office2010补丁sp2（32位）：" & _
                "https://download.microsoft.com/download/4/7/5/47529742-9E34-4D20-BF5A-64C3C60C6299/officesp2010-kb2687455-fullfile-x86-zh-cn.exe" & _
                vbCrLf
            Else
                '否则安装64位的sp补丁
                solutionCont = solutionCont & i & ".下载安装Office2010补丁sp2（64位）：" & _
                "https://download.microsoft.com/download/5/9/3/59353B65-510C-41A3-A3B6-ED5FBDADF04E/officesp2010-kb2687455-fullfile-x64-zh-cn.exe" & _
                vbCrLf
            End If
            i = i + 1
        End If
        ' Reinstalling and re-registering are mutually exclusive. Re-registering is offered only
        ' when the install check passed.
        If glb.gDet.isVelnoMexInstalled = False Then
            solutionCont = solutionCont & i & ".重新安装方方格子工具箱（安装前先退出安全软件）：http://vendor.example/home/toolbox.aspx" & vbCrLf
            i = i + 1
        ElseIf glb.gDet.isVelnoMexRegOK = False Then
            solutionCont = solutionCont & i & ".重新注册加载项。请点击此工具主界面右下角 " & _
            "高级》插件注册 》注册FFCell加载项" & vbCrLf
            i = i + 1
        End If
        solutionCont = solutionCont & i & ".关闭Excel程序，然后重新打开Excel" & vbCrLf
        i = i + 1
        Me.RichTextBox1.Text = solutionCont

    End Sub

    Private Sub RichTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RichTextBox1.KeyPress
        On Error Resume Next
        ' Marking the key as handled drops the typed character, so the text stays read-only but
        ' can still be selected.
        e.Handled = True
    End Sub

    Private Sub RichTextBox1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
        ' The link text goes straight to Process.Start, which opens it with the system's default
        ' handler. Unlike the load handler, this has no error handling.
        System.Diagnostics.Process.Start(e.LinkText)
    End Sub
End Class
