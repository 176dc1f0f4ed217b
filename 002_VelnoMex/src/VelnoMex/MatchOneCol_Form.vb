' Sets up a form working over Excel through interop: on load it points three sheet text boxes at
' the active worksheet. It also offers a helper that fits a right-hand range to its used height
' and returns a one-column range from the left range's column covering the same rows. Errors in
' both places are logged rather than raised.
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Utils
Imports VelnoMex.Constant
Imports VelnoMex.Component

Namespace VelnoMex
Partial Public Class MatchOneCol_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtRngCondSource2 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtRngCondDes2 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents ckAllData As System.Windows.Forms.CheckBox
    Friend WithEvents ckSheets As System.Windows.Forms.CheckBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureInfo17 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents txtSheets As VelnoMex.Component.TextBox_Sheets
    Friend WithEvents pnlSheets As System.Windows.Forms.Panel
    Friend WithEvents PictureInfo13 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtSheets1 As VelnoMex.Component.TextBox_Sheets
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureInfo14 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtSheets2 As VelnoMex.Component.TextBox_Sheets
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents HelpButtonB1 As VelnoMex.Component.HelpButtonB

    Private Sub MatchOneCol_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            CheckControl()

            ' If the active sheet is a chart sheet, this cast throws, the Catch logs it, and no
            ' sheet text box is initialised.
            Dim xlsh As Worksheet = CType(GLB.xlApp.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet)
            ' With no active sheet, all three text boxes are left uninitialised.
            If Not xlsh Is Nothing Then
                Me.txtSheets.Init(xlsh)
                Me.txtSheets1.Init(xlsh)
                Me.txtSheets2.Init(xlsh)
            End If

        Catch ex As Exception
            Log.Err(StringDecoder.Decode(269224) + ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' 将右边的区域限制，只获取与左边相等行数的区域
    ''' </summary>
    Private Function LimitRight(ByVal leftR As Microsoft.Office.Interop.Excel.Range, ByRef rigthR As Microsoft.Office.Interop.Excel.Range) As Microsoft.Office.Interop.Excel.Range
        Try
            ' rigthR is ByRef, so the caller's range is replaced by this resized one, keeping its
            ' column count and taking h as its height.
            Dim h As Integer = RangeHelper.GetMaxRow(rigthR)
            rigthR = rigthR.Resize(h, rigthR.Columns.Count)
            Dim sa As String = RangeHelper.GetColName(leftR.Cells(1, 1))
            ' Only the column letter of the left range's first cell is kept. If that is B and
            ' rigthR has become D3:E7, this gives B3, resized to five rows, so B3:B7.
            Return leftR.Worksheet.Range(sa & rigthR.Row).Resize(rigthR.Rows.Count)
        Catch ex As Exception
            Log.Err(StringDecoder.Decode(269304) & ex.ToString)
            ' Callers must check for Nothing. If the failure happened after the Resize, rigthR is
            ' already changed.
            Return Nothing
        End Try
    End Function

End Class
End Namespace
