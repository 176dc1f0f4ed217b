' A control that lets the user pick a worksheet through SheetSelectForm and shows the choice as
' "[file]sheet" in a text box that ignores typing. chooseSheet, or init without the dialog, stores
' the file path, file name and sheet name. RefreshText then updates the text and tooltip, and
' chooseSheet also raises SheetChanged. GetSheet later resolves the stored names to a live
' worksheet by scanning the workbooks open in the add-in's Excel application.
Imports Microsoft.Office.Interop
Namespace VelnoMex
Public Class TextBox_Sheet
    Public FilePath As String = ""
    Public FileName As String = ""
    Public wsName As String = ""
    Public Event SheetChanged(ByVal sender, ByVal e As EventArgs)
    Private Sub TextBox_sheet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Button1.Image = My.Resources.bullet_green
    End Sub
    ''' <summary>
    ''' Matches on the workbook Name, not FilePath, and on the sheet name, returning the first
    ''' match. It returns Nothing if either name is empty or nothing matches. On Error Resume Next
    ''' makes a failing COM call skip to the next statement instead of throwing.
    ''' </summary>
    Public Function GetSheet() As Excel.Worksheet
        On Error Resume Next
        If FileName = "" Or wsName = "" Then Return Nothing
        Dim wb As Excel.Workbook
        Dim ws As Excel.Worksheet
        For Each wb In AddInGlobals.AddInState._excelApp.Workbooks
            If wb.Name = FileName Then
                For Each ws In wb.Worksheets
                    If ws.Name = wsName Then
                        Return ws
                    End If
                Next
            End If
        Next

        Return Nothing
    End Function
    Private Sub TextBox_Sheet_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Pins the button to the right edge. With a control width of 100, the button starts at
        ' x=76 and spans 23 pixels, leaving one pixel free on the right.
        Button1.Location = New Drawing.Point(Me.Width - 24, 1)
        Button1.Width = 23
        Button1.Height = 19
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        chooseSheet()
    End Sub
    Public Sub chooseSheet()
        Using SheetForm As New SheetSelectForm
        ' The fields change and SheetChanged fires only on OK, so a cancel keeps the previous
        ' selection. Handlers receive Nothing as sender.
        If SheetForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            FilePath = SheetForm.FilePath
            FileName = SheetForm.FileName
            wsName = SheetForm.wsName
            RefreshText()
            RaiseEvent SheetChanged(Nothing, New EventArgs)
        End If
        End Using
    End Sub
    ''' <summary>
    ''' Sets the selection directly, without the dialog and without raising SheetChanged.
    ''' </summary>
    Public Sub init(ByVal fp1 As String, ByVal fn1 As String, ByVal wsName1 As String)
        FilePath = fp1
        FileName = fn1
        wsName = wsName1
        RefreshText()
    End Sub
    Private Sub RefreshText()
        ' The text shows the workbook name, e.g. "[Book1.xlsx]Sheet1", while the tooltip shows the
        ' stored path in its place.
        TextBox1.Text = "[" & FileName & "]" & wsName
        ToolTip1.SetToolTip(TextBox1, "[" & FilePath & "]" & wsName)
    End Sub
    Private Sub TextBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Click
        ' Clicking the text box opens the same picker as the button.
        Button1_Click(Nothing, EventArgs.Empty)
    End Sub
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Marks every typed character as handled, so typing does not edit the displayed text.
        e.Handled = True
    End Sub
End Class
End Namespace
