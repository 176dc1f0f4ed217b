' Lets the user pick an Excel target and keeps it as file path, file name, sheet name and an
' optional cell address. In range mode the button asks Excel for a cell range; in sheet mode it
' opens SheetSelectForm to choose a whole sheet. init or either chooser updates the shared fields,
' then drawShowText refreshes the display. The choosers also raise RangeChanged.
Imports VelnoMex.Constant
Imports Excel = Microsoft.Office.Interop.Excel

Public Class TextBox_RangeSheet

    Public fp As String = ""
    Public fn As String = ""
    Public wsName As String = ""
    Public rangeAddr As String = ""

    Public Event RangeChanged(sender As Object, e As EventArgs)

    ''' <summary>
    ''' True means range mode and false means sheet mode; init sets it from whether an address was
    ''' given.
    ''' </summary>
    Public isRangeSelect As Boolean = True

    Public Sub init(fp1 As String, fn1 As String, wsName1 As String, rangeAddr1 As String)
        fp = fp1
        fn = fn1
        wsName = wsName1
        rangeAddr = rangeAddr1
        ' Strips absolute markers, so "$A$1:$B$2" is stored as "A1:B2".
        rangeAddr = rangeAddr.Replace("$", "")
        If rangeAddr1 = "" Then
            isRangeSelect = False
        Else
            isRangeSelect = True
        End If
        ChangeMode(isRangeSelect)
        drawShowText()
    End Sub

    Public Sub ChangeMode(_isRangeSelect As Boolean)
        If _isRangeSelect Then
            Button1.Image = My.Resources.range
            isRangeSelect = True
        Else
            Button1.Image = My.Resources.note_file
            isRangeSelect = False
        End If
    End Sub

    Private Sub TextBox_RangeSheet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Reapplies the button icon for whatever mode isRangeSelect holds when the control loads.
        ChangeMode(isRangeSelect)
    End Sub

    Private Sub TextBox_RangeSheet_SizeChanged(sender As Object, e As EventArgs) Handles Me.Resize
        ' Pins the button to the right edge; at width 200 it sits at x 176 and leaves a 1-pixel
        ' margin.
        Button1.Location = New Point(Me.Width - 24, 1)
        Button1.Width = 23
        Button1.Height = 19
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Errors from either chooser skip the rest of the call and are shown in a message box.
        On Error Resume Next
        If isRangeSelect Then
            chooseRange()
        Else
            chooseSheet()
        End If
        If Err.Number <> 0 Then MsgBox(Err.Description)
    End Sub

    Public Sub chooseRange()
        Dim rangeText As String = TextBox1.Text
        ' The host form is minimized so the user can select cells in Excel, and Finally restores
        ' it even if the input box throws.
        Me.FindForm().WindowState = FormWindowState.Minimized
        Dim inputResult As Object = Nothing
        Try
            inputResult = GLB.xlApp.InputBox("输入区域", "范围", rangeText, Type:=8)
        Finally
            Me.FindForm().WindowState = FormWindowState.Normal
        End Try
        ' Type 8 returns a Range, while cancelling returns a non-Range value, so the method exits
        ' with no change and no event.
        Dim rangeObj As Excel.Range = TryCast(inputResult, Excel.Range)
        If rangeObj Is Nothing Then Exit Sub
        Dim ws As Excel.Worksheet = rangeObj.Worksheet
        Dim wb As Excel.Workbook = DirectCast(rangeObj.Worksheet.Parent, Excel.Workbook)

        wsName = ws.Name
        fn = wb.Name
        fp = wb.FullName
        rangeAddr = rangeObj.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1).Replace("$", "")

        drawShowText()
        RaiseEvent RangeChanged(Nothing, New EventArgs())
    End Sub

    Public Sub chooseSheet()
        Using cf As New SheetSelectForm
        If cf.ShowDialog() = DialogResult.OK Then
            fp = cf.fp
            fn = cf.fn
            wsName = cf.wsName
            ' Sheet mode clears the address, so the display shows only [file]sheet.
            rangeAddr = ""
            drawShowText()
            RaiseEvent RangeChanged(Nothing, New EventArgs())
        End If
        End Using
    End Sub

    Private Sub drawShowText()
        ' The box shows the file name and the tooltip shows the full path, for example
        ' "[Book1.xlsx]Sheet1!A1:B2".
        If rangeAddr = "" Then
            TextBox1.Text = "[" & fn & "]" & wsName
            ToolTip1.SetToolTip(TextBox1, "[" & fp & "]" & wsName)
        Else
            TextBox1.Text = "[" & fn & "]" & wsName & "!" & rangeAddr
            ToolTip1.SetToolTip(TextBox1, "[" & fp & "]" & wsName & "!" & rangeAddr)

        End If
    End Sub

    Private Sub TextBox1_Click(sender As Object, e As EventArgs) Handles TextBox1.Click
        ' Clicking the text box opens the same chooser as the button.
        Button1_Click(Nothing, EventArgs.Empty)
    End Sub
End Class
