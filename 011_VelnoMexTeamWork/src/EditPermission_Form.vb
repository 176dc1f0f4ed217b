Imports Excel = Microsoft.Office.Interop.Excel
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' 编辑权限: one permission for the co-edit form: the whole workbook or a range of it, the friends it
''' goes to, and read or write. perInfo holds friendList (display names), fdNickname (user names),
''' permission (range name, range text) and isWrite (0/1).
''' </summary>
Public Class EditPermission_Form
    Inherits Form
    ''' <summary>
    ''' Only OK_Click fills this. friendList and fdNickname are List(Of String), permission is the
    ''' String() from GetRngName_Text, and isWrite is the Integer 1 or 0.
    ''' </summary>
    Public perInfo As New Dictionary(Of String, Object)
    ''' <summary>
    ''' OK_Click resolves the typed range text against this workbook's active sheet.
    ''' </summary>
    Private ReadOnly mWb As Excel.Workbook
    Private ReadOnly rbAll As New RadioButton With {.Text = "整个工作簿", .Location = New Point(12, 12), .AutoSize = True, .Checked = True}
    Private ReadOnly rbRange As New RadioButton With {.Text = "区域", .Location = New Point(12, 40), .AutoSize = True}
    Private ReadOnly txtRange As New TextBox With {.Location = New Point(80, 38), .Width = 220}
    Private ReadOnly clbFriends As New CheckedListBox With {.Location = New Point(12, 72), .Size = New Size(288, 150), .CheckOnClick = True}
    Private ReadOnly ckWrite As New CheckBox With {.Text = "可编辑", .Location = New Point(12, 230), .AutoSize = True, .Checked = True}
    ''' <summary>
    ''' This list runs parallel to clbFriends.Items, so a checked index maps back to the friend's
    ''' user name at the same position.
    ''' </summary>
    Private ReadOnly friendNames As New List(Of String)

    Public Sub New(ByRef wb As Excel.Workbook, setImg As CloudFilePane.SetLitImage)
        mWb = wb
        Text = "编辑权限"
        ClientSize = New Size(312, 292)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        Dim ok As New Button With {.Text = "确定", .Location = New Point(144, 258)}
        Dim cancel As New Button With {.Text = "取消", .DialogResult = DialogResult.Cancel, .Location = New Point(225, 258)}
        AddHandler ok.Click, AddressOf OK_Click
        Controls.AddRange({rbAll, rbRange, txtRange, clbFriends, ckWrite, ok, cancel})
        CancelButton = cancel
        Try
            ' The box is prefilled with the current selection's relative address, such as A1:C5.
            ' If the selection is not a Range, the cast fails and the box stays empty.
            txtRange.Text = CType(GLB.xlApp.Selection, Excel.Range).Address(False, False)
        Catch
        End Try
        For Each jt As JObject In CType(JsonConvert.DeserializeObject(ServerHelp.GetFriends(Nothing)), JArray)
            Dim name = CStr(jt("friendName"))
            ' Friends with an empty name are skipped in both lists together, which keeps the two
            ' indexes aligned. A non-blank note name is shown in parentheses.
            If name = "" Then Continue For
            Dim note = CStr(jt("friendNoteName"))
            friendNames.Add(name)
            clbFriends.Items.Add(If(String.IsNullOrWhiteSpace(note), name, name & "(" & note & ")"))
        Next
    End Sub

    Private Sub OK_Click(sender As Object, e As EventArgs)
        ' Returning here, or after an invalid range, leaves the dialog open and perInfo unchanged.
        If clbFriends.CheckedIndices.Count = 0 Then
            MessageBox.Show("请选择好友")
            Return
        End If
        Dim permission() As String
        If rbAll.Checked Then
            permission = ParseORecord.GetRngName_Text(ParseORecord.PolicyType.AllWorkbook, Nothing)
        Else
            Dim rng As Excel.Range
            Try
                ' The text is resolved on the workbook's active sheet at OK time, which may not be
                ' the sheet the prefilled selection came from.
                rng = CType(mWb.ActiveSheet, Excel.Worksheet).Range(txtRange.Text)
            Catch ex As Exception
                MessageBox.Show("区域无效")
                Return
            End Try
            permission = ParseORecord.GetRngName_Text(ParseORecord.PolicyType.Range, rng)
        End If
        Dim shown As New List(Of String), names As New List(Of String)
        For Each i As Integer In clbFriends.CheckedIndices
            shown.Add(CStr(clbFriends.Items(i)))
            names.Add(friendNames(i))
        Next
        perInfo("friendList") = shown
        perInfo("fdNickname") = names
        perInfo("permission") = permission
        perInfo("isWrite") = If(ckWrite.Checked, 1, 0)
        ' Setting DialogResult closes the modal form and reports OK to the caller, which then
        ' reads perInfo.
        DialogResult = DialogResult.OK
    End Sub
End Class
