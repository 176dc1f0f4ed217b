' Drives a two-tab Excel form where each range textbox, whenever its range changes, is trimmed to
' its sheet's used area and summarized in a paired label with its row count and a two-decimal sum.
' The load and tab-switch handlers set the group and decimal number controls of the shown tab to 3
' and 2, and the second tab also selects RadioButton1. Boxes 3 and 4 sum a single column chosen by
' NB2.
Imports System.Web

Imports NPOI.SS.UserModel
Imports System.Web.UI
Imports VelnoMex.Utils
Imports Newtonsoft.Json
Imports System.Xml.Serialization
Imports VelnoMex.Constant
Imports VelnoMex.Component
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop

Imports VelnoMex.PictureTool
Imports VelnoMex.FinAudit
Imports VelnoMex.NewMessage
Namespace VelnoMex
'科目核对
Partial Public Class ConditionAccountCheck_Form
    Inherits Component.MyForm

    Friend WithEvents TextboxRngExist2 As Component.Textbox_rng
    Friend WithEvents Label14 As Label
    Friend WithEvents Button7 As Button
    Friend WithEvents BtAccountCheck As Button
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents lbl_r2 As Label
    Friend WithEvents lbl_r1 As Label
    Friend WithEvents Label10 As Label


    Private Sub ConditionAccountCheck_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        On Error Resume Next

        Me.TabControl1.SelectedIndex = 0

        Me.TNGroup.SetNum(3)
        Me.TNDecimal.SetNum(2)

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

        ' Switching tabs overwrites anything entered in the newly shown tab's number controls with
        ' 3 and 2.
        If Me.TabControl1.SelectedIndex = 0 Then

            Me.TNGroup.SetNum(3)
            Me.TNDecimal.SetNum(2)

        Else
            Me.RadioButton1.Checked = True
            Me.TNGroup_1.SetNum(3)
            Me.TNDecimal_1.SetNum(2)


        End If

    End Sub

    Private Sub TextboxRngExist_RangeChanged(sender As Object, e As EventArgs) Handles TextboxRngExist1.RangeChanged

        GetSelectRange(Me.TextboxRngExist1, Me.lbl_r1)

    End Sub

    Private Sub TextboxRngExist2_RangeChanged(sender As Object, e As EventArgs) Handles TextboxRngExist2.RangeChanged

        GetSelectRange(Me.TextboxRngExist2, Me.lbl_r2)

    End Sub

    Private Sub TextboxRngExist3_RangeChanged(sender As Object, e As EventArgs) Handles TextboxRngExist3.RangeChanged

        GetSelectRange(Me.TextboxRngExist3, Me.lbl_r3, True)

    End Sub

    Private Sub TextboxRngExist4_RangeChanged(sender As Object, e As EventArgs) Handles TextboxRngExist4.RangeChanged

        GetSelectRange(Me.TextboxRngExist4, Me.lbl_r4, True)

    End Sub

    Private Sub GetSelectRange(tb As Textbox_rng, info As Label, Optional IsgetResult As Boolean = False)

        On Error Resume Next


        ' The label is cleared first, so it stays empty whenever one of the early exits below is
        ' taken.
        info.Text = ""

        Dim rng As Excel.Range = tb.GetRange()

        If rng Is Nothing Then

            Exit Sub

        End If

        ' Intersect gives Nothing when the selection lies outside the used area. Otherwise a
        ' whole-column pick such as A:A shrinks to the used rows, so the row count and sum cover
        ' only filled rows.
        rng = xlApp.Intersect(rng.Worksheet.UsedRange, rng)

        If rng Is Nothing Then

            Exit Sub

        End If

        ' The trimmed range is written back so the textbox shows the cells that were actually
        ' read.
        tb.SetRange(rng)

        If IsgetResult Then
            Static Cxindex As Long
            Cxindex = Val(Me.NB2.Value)
            ' NB2 is a column offset inside the selection. With NB2 = 3 and selection B2:E10,
            ' Cells(1,3) is D2 and Resize(9) gives D2:D10.
            Dim irng As Excel.Range = rng.Cells(1, Cxindex).Resize(rng.Rows.Count)
            ' IfError turns an error from Sum into 0, so an error inside the column does not stop
            ' the label update.
            info.Text = ResText.FormatArray(My.Resources.Msg.ResourceManager, "FmtReadRangeDesc", rng.Rows.Count, Math.Round(Val(xlApp.WorksheetFunction.IfError(xlApp.WorksheetFunction.Sum(irng), 0)), 2).ToString("#0.00"))
        Else
            ' Without IsgetResult, Sum adds the numeric cells of every column in the range.
            info.Text = ResText.FormatArray(My.Resources.Msg.ResourceManager, "FmtReadRangeDesc", rng.Rows.Count, Math.Round(xlApp.WorksheetFunction.Sum(rng), 2).ToString("#0.00"))
        End If

    End Sub


End Class
End Namespace
