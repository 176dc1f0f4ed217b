''' <summary>
''' A reusable modal prompt with up to three buttons. ShowDlg clears the previous choice, then
''' ResetControls relabels the form and hides the third button when its label is empty. Each button
''' handler records 1, 2 or 3 in SelectResult and closes the form, so callers read SelectResult
''' after ShowDlg returns.
''' </summary>
Public Class MyMsgBox

    ''' <summary>
    ''' Stays 0 if no button is pressed; each ShowDlg resets it.
    ''' </summary>
    Public SelectResult As Integer = 0
    ''' <summary>
    ''' True while Button2 sits 70 pixels right of its designer position, so repeated two-button
    ''' calls do not keep moving it.
    ''' </summary>
    Private Button2Shifted As Boolean = False

    Private Sub MyMsgBox_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Public Function ShowDlg(title As String, prompt As String, btn1 As String, btn2 As String, Optional btn3 As String = "") As Object

        ' The form instance can be shown again, so without this reset, closing via the title bar
        ' would report the previous click.
        SelectResult = 0
        ResetControls(title, prompt, btn1, btn2, btn3)

        ' Returns the boxed DialogResult: OK after any button, otherwise whatever closed the form.
        Return ShowDialog()
    End Function

    Public Sub ResetControls(title As String, prompt As String, btn1 As String, btn2 As String, Optional btn3 As String = "")
        Me.Text = title
        Label1.Text = prompt
        Button1.Text = btn1
        Button2.Text = btn2
        Button3.Text = btn3
        ' Example: ShowDlg("Save", "Save changes?", "Yes", "No") hides Button3 and moves Button2
        ' right by 70.
        If btn3 = "" Then
            Button3.Visible = False
            ' Button2 moves right 70 pixels once, and back when a later call shows Button3.
            If Not Button2Shifted Then
                Button2.Location = New Point(Button2.Location.X + 70, Button2.Location.Y)
                Button2Shifted = True
            End If
        Else
            Button3.Visible = True
            If Button2Shifted Then
                Button2.Location = New Point(Button2.Location.X - 70, Button2.Location.Y)
                Button2Shifted = False
            End If
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        SelectResult = 1
        ' Setting DialogResult on a modal form closes it and ends ShowDialog.
        DialogResult = DialogResult.OK
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        SelectResult = 2
        DialogResult = DialogResult.OK
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        SelectResult = 3
        DialogResult = DialogResult.OK
    End Sub
End Class
