' Prepares the multi-replace form on load from the running Excel instance, filling the sheet
' picker from the active workbook and the range box from the current selection.
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Excel = Microsoft.Office.Interop.Excel
Namespace VelnoMex
Partial Public Class MultiReplace_Form
    Inherits Component.MyForm

    Friend WithEvents ckDateTime As CheckBox

    Private Sub MultiReplace_Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListBox1.AllowDrop = True
        ' Index 0 makes the font-cell box start on its first option.
        cbFontCell.SelectedIndex = 0
        Dim Wb = GLB.xlApp.ActiveWorkbook
        Dim Ws As Excel.Worksheet = GLB.xlApp.ActiveSheet
        SheetsSelect1.InitWbs(Wb)

        LoadFontPanel()

        ' Seeds the range box with whatever the user had selected in Excel.
        tbRngSpecified.Init(GLB.xlApp.Selection)
    End Sub

    Private Sub tbWbWsName_MouseDoubleClick(sender As Object, e As EventArgs)
        tbWbWsName.Text = ""
    End Sub

End Class
End Namespace
