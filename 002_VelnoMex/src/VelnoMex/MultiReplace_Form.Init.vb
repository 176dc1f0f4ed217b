Namespace VelnoMex.Constant
    ''' <summary>The texts MultiReplace_Form reads (their resource file is not in the repo); each is its name.</summary>
    Friend NotInheritable Class Values
        Friend Shared ReadOnly Property AddMultiTitle As String = "Add multi title"
        Friend Shared ReadOnly Property ConfigCreatedTips As String = "Config created tips"
        Friend Shared ReadOnly Property ConfigProfileInfoTips As String = "Config profile info tips"
        Friend Shared ReadOnly Property ConfigWs As String = "Config ws"
        Friend Shared ReadOnly Property ErrorCreateConfigTips As String = "Error create config tips"
        Friend Shared ReadOnly Property ErrorLoadRuleTips As String = "Error load rule tips"
        Friend Shared ReadOnly Property ErrorSaveRuleTips As String = "Error save rule tips"
        ''' <summary>
        ''' The filter follows the file-dialog format, with the shown text before the bar and
        ''' semicolon-separated patterns after it.
        ''' </summary>
        Friend Shared ReadOnly Property ExcelFilter As String = "Excel|*.xlsx;*.xls"
        Friend Shared ReadOnly Property ListField As String = "List field"
        Friend Shared ReadOnly Property ListSplit As String = "List split"
        Friend Shared ReadOnly Property ManageRuleTitle As String = "Manage rule title"
        Friend Shared ReadOnly Property NoOpenFileTips As String = "No open file tips"
        Friend Shared ReadOnly Property SaveSolutionTitle As String = "Save solution title"
    End Class
End Namespace

Namespace VelnoMex
Partial Public Class MultiReplace_Form
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is disposed only on an explicit Dispose(True), and only when the form created
        ' it.
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    ''' <summary>Shows the font options as the value and font boxes stand.</summary>
    Private Sub LoadFontPanel()
        ' CheckedChanged fires only on a change, so calling both handlers directly applies the
        ' current check states at once, value box first.
        ckValue_CheckedChanged(ckValue, EventArgs.Empty)
        ckFont_CheckedChanged(ckFont, EventArgs.Empty)
    End Sub
End Class

''' <summary>
''' The replace schemes: each is a rule workbook "&lt;name&gt;.xlsx" in the add-in folder (GLB.AppPath).
''' Tag "Open" picks one (m_SelectName = its name), Tag "Save" saves the rule workbook m_SelectName
''' there under TextBox1's name (m_SelectName = the saved workbook's name); otherwise it lists them
''' and deletes the one picked.
''' </summary>
Public Class RplRuleManage_Form
    Inherits Component.MyForm
    ''' <summary>
    ''' In Save mode this must name an open workbook before OK is pressed. After saving it holds the
    ''' new workbook name with its extension, for example "rules.xlsx", while Open mode gives the
    ''' bare list name "rules".
    ''' </summary>
    Public m_SelectName As String = ""
    Friend WithEvents ListBox1 As New ListBox With {.Dock = DockStyle.Fill}
    Friend WithEvents TextBox1 As New TextBox With {.Dock = DockStyle.Top}
    Friend WithEvents btnOK As New Button With {.Text = "OK", .Dock = DockStyle.Bottom}
    Friend WithEvents btnDel As New Button With {.Text = "Delete", .Dock = DockStyle.Bottom}

    Public Sub New()
        ClientSize = New Drawing.Size(260, 300)
        StartPosition = FormStartPosition.CenterParent
        ' ListBox1 is added first so its Fill docking takes the space left by the top text box and
        ' the bottom buttons, because later-added controls are docked first.
        Controls.AddRange({ListBox1, TextBox1, btnDel, btnOK})
    End Sub

    Private Sub RplRuleManage_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox1.Visible = CStr(Tag) = "Save"
        ' Any other Tag, including Nothing (CStr gives ""), shows Delete and hides the name box.
        btnDel.Visible = CStr(Tag) <> "Open" AndAlso CStr(Tag) <> "Save"
        For Each f In IO.Directory.GetFiles(GLB.AppPath, "*.xlsx")
            ' Names are listed without extension, and the delete and save paths append ".xlsx"
            ' again.
            ListBox1.Items.Add(IO.Path.GetFileNameWithoutExtension(f))
        Next
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        ' In Save mode, picking an entry reuses its name, so saving overwrites that scheme.
        If ListBox1.SelectedItem IsNot Nothing Then TextBox1.Text = CStr(ListBox1.SelectedItem)
    End Sub

    Private Sub btnDel_Click(sender As Object, e As EventArgs) Handles btnDel.Click
        If ListBox1.SelectedItem Is Nothing Then Exit Sub
        IO.File.Delete(IO.Path.Combine(GLB.AppPath, CStr(ListBox1.SelectedItem) & ".xlsx"))
        ' The file is deleted before the entry is removed, so a failed Delete leaves the list
        ' unchanged.
        ListBox1.Items.Remove(ListBox1.SelectedItem)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If CStr(Tag) = "Save" Then
            ' A blank name keeps the dialog open without saving.
            If TextBox1.Text.Trim() = "" Then Exit Sub
            Dim wb As Microsoft.Office.Interop.Excel.Workbook = GLB.xlApp.Workbooks(m_SelectName)
            ' With alerts off, SaveAs replaces an existing file of that name without asking.
            GLB.xlApp.DisplayAlerts = False
            wb.SaveAs(IO.Path.Combine(GLB.AppPath, TextBox1.Text.Trim() & ".xlsx"))
            GLB.xlApp.DisplayAlerts = True
            m_SelectName = wb.Name
        ElseIf CStr(Tag) = "Open" Then
            ' With nothing selected the dialog stays open.
            If ListBox1.SelectedItem Is Nothing Then Exit Sub
            m_SelectName = CStr(ListBox1.SelectedItem)
        End If
        ' In delete mode OK closes the dialog too, leaving m_SelectName unchanged.
        DialogResult = DialogResult.OK
    End Sub
End Class
End Namespace
