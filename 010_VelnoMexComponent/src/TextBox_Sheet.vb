' A user control that shows a workbook and worksheet choice in a read-only text box and lets the
' user pick another through SheetSelectForm. init or the dialog sets the path, file name and sheet
' name, then ShowText refreshes the display. GetSheet resolves those names against workbooks open
' in GLB.xlApp.
Imports Excel = Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant
Public Class TextBox_Sheet
    Public fp As String = ""
    Public fn As String = ""
    Public wsName As String = ""

    Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub
    Sub init(fp1 As String, fn1 As String, wsName1 As String)

        fp = fp1
        fn = fn1
        wsName = wsName1
        ShowText()
    End Sub
    Event SheetChanged(sender As Object, e As EventArgs)

    Private Sub TextBox_Sheet_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next
        setButtonLocate()
        Button1.Image = My.Resources.down
    End Sub
    Public Function GetSheet() As Excel.Worksheet
        On Error Resume Next
        ' Returns Nothing when either name is empty. Matching uses only the workbook name, never
        ' the path fp.
        If fn = "" Or wsName = "" Then Return Nothing
        For Each wb As Excel.Workbook In GLB.xlApp.Workbooks
            If wb.Name = fn Then
                For Each ws As Excel.Worksheet In wb.Worksheets
                    If ws.Name = wsName Then
                        Return ws
                    End If
                Next
            End If
        Next
        Return Nothing
    End Function
    Private Sub TextBox_Sheet_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        setButtonLocate()
    End Sub
    Private Sub setButtonLocate()
        ' Scales a 23-pixel base by the DPI percentage: at 150, CInt(34.5) rounds to even, giving
        ' 34.
        Button1.Width = CInt(23 * DpiSetting.DPIMode / 100)
        Button1.Height = TextBox1.Height - 2
        ' Right-aligns the button with a 1-pixel margin.
        Button1.Location = New Point(Me.Width - Button1.Width - 1, 1)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        chooseSheet()
    End Sub
    Sub chooseSheet()
        Using f As New SheetSelectForm
        f.fp = fp
        f.fn = fn
        f.wsName = wsName
        ' Fields change only on OK. Cancel keeps the old selection and raises no SheetChanged.
        If f.ShowDialog = DialogResult.OK Then
            fp = f.fp
            fn = f.fn
            wsName = f.wsName
            ShowText()
            RaiseEvent SheetChanged(Nothing, New EventArgs)
        End If
        End Using
    End Sub
    Private Sub ShowText()
        TextBox1.Text = "[" + fn + "]" + wsName
        ' The tooltip shows the full path where the box shows the file name.
        ToolTip1.SetToolTip(TextBox1, "[" + fp + "]" + wsName)
    End Sub

    Private Sub TextBox1_Click(sender As Object, e As EventArgs) Handles TextBox1.Click
        Button1_Click(Nothing, EventArgs.Empty)
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Discards every typed key, so the text changes only through the dialog.
        e.Handled = True
    End Sub
End Class
