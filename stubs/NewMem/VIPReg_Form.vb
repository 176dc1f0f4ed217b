Imports System.Windows.Forms

' Stand-in for NewMem.VIPReg_Form, the outside purchase dialog: shows its title and message and a link
' to the purchase page. Nothing is bought or registered here.
Namespace NewMem
    Public Class VIPReg_Form
        Inherits Form

        Public Sub New(homeUrl As String, buyUrl As String, regCode As String, title As String, message As String)
            Text = title
            Width = 420 : Height = 220
            StartPosition = FormStartPosition.CenterScreen
            Dim lbl As New Label With {.Text = message, .Dock = DockStyle.Fill, .Padding = New Padding(12)}
            Dim lnk As New LinkLabel With {.Text = "购买页面", .Dock = DockStyle.Bottom, .Tag = buyUrl, .Padding = New Padding(12, 0, 0, 12)}
            AddHandler lnk.LinkClicked, Sub() Diagnostics.Process.Start(CStr(lnk.Tag))
            Controls.Add(lbl)
            Controls.Add(lnk)
        End Sub
    End Class
End Namespace
