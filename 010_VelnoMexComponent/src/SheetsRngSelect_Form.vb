' Dialog for choosing worksheets plus either the whole sheet or a typed range address. The caller
' fills WsList before showing it, Load hands that list to sheetsSelectRngs1, and OK replaces
' WsList with the sheets the user picked.
Imports VelnoMex.Utils
Public Class SheetsRngSelect_Form
    Public Property IsAllRange As Boolean
        Get
            Return Me.rdAll.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.rdAll.Checked = value
            ' The getter reads only rdAll, so both buttons are set to keep it matching the visible
            ' choice.
            Me.rdSelected.Checked = Not value
        End Set
    End Property
    ' 返回输入的区域
    Public Property RangeAddress As String
        Get
            Return Me.tbRng.Text.Trim
        End Get
        Set(ByVal value As String)
            ' Whitespace-only text is stored as given; the getter then trims it to empty.
            If String.IsNullOrEmpty(value) Then
                Me.tbRng.Text = "A1:F9"
            Else
                Me.tbRng.Text = value
            End If
        End Set
    End Property
    Public WsList As List(Of Microsoft.Office.Interop.Excel.Worksheet) = Nothing
    Private Sub SheetsRngSelect_Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.sheetsSelectRngs1.InitWsList(Me.WsList)
    End Sub
    ' -- 退出
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
    ' -- 确定
    Private Sub btnProc_Click(sender As Object, e As EventArgs) Handles btnProc.Click
        Me.WsList = Me.sheetsSelectRngs1.GetSelectedWs
        ' Either failed check returns without setting DialogResult, so the form stays open.
        If Me.WsList.Count <= 0 Then
            CommHelper.MSGTT("没有选择任何工作表。", MsgBoxStyle.OkOnly)
            Return
        End If
        ' Range text is required only in selected-range mode.
        If Me.rdSelected.Checked AndAlso Me.tbRng.Text.Trim.Length <= 0 Then
            CommHelper.MSGTT("没有输入数据区域。", MsgBoxStyle.OkOnly)
            Return
        End If
        Me.DialogResult = DialogResult.OK
    End Sub
    ''' <summary>
    ''' Clicking the box switches the mode to selected range.
    ''' </summary>
    Private Sub tbRng_Click(sender As Object, e As EventArgs) Handles tbRng.Click
        Me.rdSelected.Checked = True
    End Sub
End Class
