' Row control that shows a software item's name and opens its download address when the download
' label is clicked.
Imports System.Security.Principal

Public Class Ctl_SoftItem
    ''' <summary>
    ''' Set these before the control loads; later changes need a call to RefreshUI.
    ''' </summary>
    Public mName As String = ""
    Public mDownUrl As String = ""

    Public Sub RefreshUI()
        Me.LabelTitle.Text = mName
    End Sub


    Private Sub Ctl_SoftItem_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' A one-pixel light gray line on the last pixel row separates stacked rows.
        Using linePen As New Pen(Color.FromArgb(220, 220, 220), 1)
            e.Graphics.DrawLine(linePen, 0, Me.Height - 1, Me.Width - 1, Me.Height - 1)
        End Using
    End Sub

    Private Sub Ctl_SoftItem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshUI()
    End Sub

    Private Sub lblDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDownload.Click
        On Error Resume Next
        Process.Start(mDownUrl)
    End Sub

End Class
