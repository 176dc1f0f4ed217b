Namespace VelnoMex
Partial Public Class GetTargetText_Form

    ' The regex pieces the cut patterns (GetPosIndex, GetSepPosIndex) are built from: a marker counts
    ' where no "\" escapes it, ">" parts the levels, the cut starts past the spaces after a marker.
    Private Const ESCAPE_CHAR As String = "(?<!\\)"
    Private Const ESCAPE_CHAR_ACTOR As String = "\\"
    Private Const IF_CHAR As String = "?"
    Private Const SEP_CHAR As String = ">"
    Private Const END_SEP_CHAR As String = "<"
    Private Const SEP As String = "\s*"
    Private Const STR_CONTAIN As String = "(?s)"
    Private Const NOT_CONTAIN As String = "[^>]*"
    Private Const ANY_SPACES As String = "\s*"
    Private Const ANY_ANY As String = ".*?"
    Private Const END_SUFFIX As String = "."

    ''' <summary>The font part: its checks show their settings; the installed fonts listed, 宋体 chosen.</summary>
    Private Sub _init_combo_x_part_end()
        HandleEvent()
        btnClear_font_Click(Nothing, Nothing)
    End Sub

    ''' <summary>Lists the fonts, the first chosen where the caller's font is not installed.</summary>
    Private Sub LoadFontSetting()
        FillFontName()
        cmbFontFamily.SelectedIndex = Math.Min(0, cmbFontFamily.Items.Count - 1)
        fontTmp_changed()
    End Sub

    ''' <summary>The by-type part offers the kinds of text it takes; the separators start on the first.</summary>
    Private Sub _init_combox_z_part_split()
        cmbType1.Items.Clear()
        cmbType1.Items.AddRange({XlApp.SEP_NUMBER, XlApp.SEP_LETTER, XlApp.SEP_HZ, XlApp.SEP_WORD})
        cmbType1.SelectedIndex = 0
        cmbSepor3.SelectedIndex = 0
        cmbSepor4.SelectedIndex = 0
    End Sub

    Private Sub _init_combox_part_key()
        cbSepor5.SelectedIndex = 0
    End Sub

    ''' <summary>The texts the form reads as XlApp.*: each its name's text.</summary>
    Private NotInheritable Class XlApp
        Friend Shared ReadOnly Property MSG_RNG_INVALID As String = "The range is not valid"
        Friend Shared ReadOnly Property DESC_SEL_RESULT As String = "Select where the result goes"
        Friend Shared ReadOnly Property 存放结果 As String = "存放结果"
        Friend Shared ReadOnly Property ERR_EXCEPTION_INFO As String = "Error"
        Friend Shared ReadOnly Property ERR_5_CELL_RNG As String = "The cell holds an error value"
        Friend Shared ReadOnly Property SEP_NUMBER As String = "Number"
        Friend Shared ReadOnly Property SEP_LETTER As String = "Letter"
        Friend Shared ReadOnly Property SEP_HZ As String = "Chinese"
        Friend Shared ReadOnly Property SEP_WORD As String = "Word"
    End Class

End Class
End Namespace
