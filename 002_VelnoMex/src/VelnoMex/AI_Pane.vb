' Shows one of two panes filling PanelMain and swaps between them when a link is clicked, with
' Init opening the type-1 pane first. _type records the current view, so clicking the link for the
' view already shown does nothing, and the help link only shows a message.
Namespace VelnoMex
Public Class AI_Pane

    ''' <summary>
    ''' Because this starts at 0, ChangeView(0) returns early until another view has been shown.
    ''' </summary>
    Private _type As Int32 = 0

    Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

    End Sub

    Sub Init()
        ChangeView(1)

    End Sub

    Private Sub ChangeView(ByVal t As Integer)
        If _type = t Then
            Return
        ElseIf t = 0 Then
            _type = 0
            Dim pane As New AI_LKE_Pane() With {.Dock = DockStyle.Fill}
            ' Clear only detaches controls, so the old pane is disposed here first.
            DisposePanelControls()
            Me.PanelMain.Controls.Clear()
            Me.PanelMain.Controls.Add(pane)
            pane.Init()
        ElseIf t = 1 Then
            _type = 1
            Dim pane As New AI_DeepSeek_Pane() With {.Dock = DockStyle.Fill}
            DisposePanelControls()
            Me.PanelMain.Controls.Clear()
            Me.PanelMain.Controls.Add(pane)
            pane.Init()

        ElseIf t = 2 Then
            MsgBox("正在编写帮助文档，请稍候...")

        End If

    End Sub

    Private Sub DisposePanelControls()
        ' Disposing a child removes it from Controls, so counting down keeps the remaining indices
        ' valid.
        For i As Integer = Me.PanelMain.Controls.Count - 1 To 0 Step -1
            Me.PanelMain.Controls(i).Dispose()
        Next
    End Sub

    Private Sub lkLke_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkLke.LinkClicked
        ChangeView(0)

    End Sub
    Private Sub lkDeepSeek_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkDeepSeek.LinkClicked
        ChangeView(1)

    End Sub

    Private Sub lkHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkHelp.LinkClicked
        ChangeView(2)

    End Sub


End Class
End Namespace
