' A small notification window that shows a clickable line of text in the lower-right corner of the
' primary screen's working area without taking activation. ShowDlg displays it and sets the text
' and the link target. The target is stored in the link's Tag and opened on click, which also
' closes the window. If the window closes with CheckBox3 ticked, all tips are switched off through
' Tip.WriteEnableAllTip.
Imports RemoteConfig

Imports System.Drawing

Public Class Tip_Form
    Dim _shackeTime As Integer = 6
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    Private Sub Tip_Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

    End Sub

    Private Sub Tip_Form_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The checkbox state is read only at closing, so it applies whether the window closes by a
        ' link click or in any other way.
        If Me.CheckBox3.Checked Then
            Tip.WriteEnableAllTip(False)
        End If
    End Sub

    Private Sub CloseTip(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Tip_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Public Sub ShowDlg(ByVal context As String, ByVal url As String)
        Me.Show()

        Dim pt As Point = MousePosition
        If pt.Y + 100 > SystemInformation.VirtualScreen.Height Then
        Else
            pt.Y = pt.Y + 100
        End If
        ' These lines put the form's bottom-right corner 5 pixels inside the working area; for
        ' example, a 1920x1040 working area and a 300x100 form give (1615, 935).
        pt.X = Screen.PrimaryScreen.WorkingArea.Width - Me.Width - 5
        pt.Y = Screen.PrimaryScreen.WorkingArea.Height - Me.Height - 5


        Me.Location = pt
        Me.LinkLabel1.Text = context
        ' LinkLabel1_LinkClicked passes this Tag to Process.Start.
        Me.LinkLabel1.Tag = url
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim baseParams As CreateParams = MyBase.CreateParams
            Const WS_EX_NOACTIVATE As Integer = &H8000000
            ' WS_EX_NOACTIVATE keeps the window from becoming the foreground window when it is
            ' shown or clicked, so the active window keeps focus.
            baseParams.ExStyle = WS_EX_NOACTIVATE Or baseParams.ExStyle

            Return baseParams
        End Get
    End Property


    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Errors from Process.Start, such as an empty or invalid Tag, are ignored, and the form
        ' still closes.
        On Error Resume Next
        System.Diagnostics.Process.Start(LinkLabel1.Tag)
        Me.Close()
    End Sub
    Private Sub LinkLabel1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel1.MouseEnter

    End Sub

    Private Sub LinkLabel1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel1.MouseLeave

    End Sub
End Class
