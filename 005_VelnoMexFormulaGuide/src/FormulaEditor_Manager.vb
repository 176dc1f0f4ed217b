Imports VelnoMex.Constant

''' <summary>
''' The formula editor toggle: a modeless window showing the active cell's formula in a large
''' box; Apply writes it back. Pressed = the window is open.
''' </summary>
Public Module FormulaEditor_Manager
    Public m_Editor As Form
    Public m_Text As TextBox

    Public Function FormulaEditor_RetPressed() As Boolean
        Return m_Editor IsNot Nothing AndAlso Not m_Editor.IsDisposed AndAlso m_Editor.Visible
    End Function

    Public Sub FormulaEditor_Click(pressed As Boolean)
        If Not pressed Then
            If FormulaEditor_RetPressed() Then m_Editor.Close()
            m_Editor = Nothing
            Exit Sub
        End If
        If FormulaEditor_RetPressed() Then Exit Sub
        m_Editor = New Form With {.Text = "公式编辑器", .Width = 520, .Height = 260, .TopMost = True}
        m_Text = New TextBox With {.Multiline = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Both, .Font = New Font("Consolas", 11)}
        Dim btnApply As New Button With {.Text = "应用", .Dock = DockStyle.Bottom}
        AddHandler btnApply.Click, Sub() FormulaEditor_Apply()
        m_Editor.Controls.Add(m_Text) : m_Editor.Controls.Add(btnApply)
        m_Text.Text = GLB.xlApp.ActiveCell.Formula
        m_Editor.Show()
    End Sub

    ''' <summary>Writes the edited formula (line breaks dropped) into the active cell.</summary>
    Public Sub FormulaEditor_Apply()
        GLB.xlApp.ActiveCell.Formula = m_Text.Text.Replace(vbCr, "").Replace(vbLf, "")
    End Sub
End Module
