' Compares two Excel ranges cell by cell, lists every differing pair in a list view, and can then
' pass those cell addresses for either side to a colouring routine with a colour the user picks.
' The OK button builds the comparison, and the two colour buttons read their addresses back from
' the list view, so they act on whatever the last comparison produced. Tab changes and radio
' toggles only swap the illustration picture. Option Compare Text makes the string <> test
' case-insensitive, so "abc" and "ABC" count as the same.
Option Compare Text
Imports System.Runtime.InteropServices
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Namespace VelnoMex
Partial Public Class SameOrDifferent_Form: Inherits Component.MyForm

    Friend WithEvents Label17 As Label
    Friend WithEvents NB1 As NumericUpDown
    Friend WithEvents PanelBtn3 As Panel
    Friend WithEvents PanelBtn2 As Panel
    Friend WithEvents PanelBtn1 As Panel
    Friend WithEvents Label13 As Label
    
    Private Sub SameOrDifferent_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Errors in any load step are skipped so the remaining steps still run.
        On Error Resume Next 
        Me._LoadShowIcon()
        Me._LoadChangeSelectOkCancel()
        Me.InitShowDefaultTabPage()
    End Sub
    
    Private Sub _LoadTabControlSizeChangedSetPicture(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Me._SendPictureToBox()
    End Sub
    
    Private Sub _SendPictureToBox()
        ' An index outside 0 to 2 leaves the current image unchanged; tab 1 shows a different
        ' picture for by-cell versus by-row mode.
        Select Case Me.TabControl1.SelectedIndex
            Case 0
                PictureBox1.Image = My.Resources.AssortedPictures.Sameordifferent0
            Case 1
                If rdByCell.Checked Then
                    PictureBox1.Image = My.Resources.AssortedPictures.Sameordifferent2
                Else
                    PictureBox1.Image = My.Resources.AssortedPictures.Sameordifferent3
                End If
            Case 2
                PictureBox1.Image = My.Resources.AssortedPictures.Sameordifferent1
        End Select
    End Sub
    
    Private Sub rdByCell_CheckedChanged(sender As Object, e As EventArgs) Handles rdByCell.CheckedChanged
        Me._SendPictureToBox()
    End Sub
    
    Private Sub rdByRow_CheckedChanged(sender As Object, e As EventArgs) Handles rdByRow.CheckedChanged
        Me._SendPictureToBox()
    End Sub
    
    Private Sub BtnOK1_Click(sender As Object, e As EventArgs) Handles BtnOK1.Click
        On Error Resume Next 
        Dim rng1 As Excel.Range = Me.TbRngExact1.GetRange
        Dim rng2 As Excel.Range = Me.TbRngExact2.GetRange
        ' Each selection is clipped to its sheet's used range: choosing column A on a sheet whose
        ' used range is A1:C10 gives A1:A10 after the next two lines, which span from the
        ' selection's first cell to the intersection's last cell.
        Dim aa1 As Excel.Range = xlApp.Intersect(rng1, rng1.Worksheet.UsedRange)
        Dim bb1 As Excel.Range = xlApp.Intersect(rng2, rng2.Worksheet.UsedRange)
        rng1 = rng1.Worksheet.Range(rng1.Cells(1, 1), aa1.Cells(aa1.Rows.Count, aa1.Columns.Count))
        rng2 = rng2.Worksheet.Range(rng2.Cells(1, 1), bb1.Cells(bb1.Rows.Count, bb1.Columns.Count))
        If IsNothing(rng1) Or IsNothing(rng2) Then
            CommHelper.MSGTT(ResText.CommSelectRange, vbInformation, FWW_VelnoMex)
        Else
            ' Both ranges are padded to the larger height and width from their own top-left cells,
            ' so a 3x2 range and a 5x1 range both become 5x2 and every (i, j) position exists in
            ' both.
            Dim rows1 As Integer = Math.Max(rng1.Rows.Count, rng2.Rows.Count)
            Dim cols1 As Integer = Math.Max(rng1.Columns.Count, rng2.Columns.Count)
            rng1 = rng1.Resize(rows1, cols1)
            rng2 = rng2.Resize(rows1, cols1)
            If rng1.Rows.Count <> rng2.Rows.Count Or rng1.Columns.Count <> rng2.Columns.Count Then
                CommHelper.MSGTT(ResText.FormatArray(ResText.CommSelectTheSameRange,FWW_VelnoMex,{rng1.address(false,false),rng2.address(false,false)}), vbInformation, FWW_VelnoMex)
            Else
                ' Enables the panel holding the colour buttons once a comparison has been run.
                Me.PanelBtn1.Enabled = True
                _UpdateSameDifferent(rng1, rng2)
            End If
        End If
    End Sub
    
    Private Sub BtnClose1_Click(sender As Object, e As EventArgs) Handles BtnClose1.Click
        MyBase.Close()
    End Sub
    
    Private Sub _UpdateSameDifferent(r1 As Excel.Range, r2 As Excel.Range)
        On Error Resume Next 
        Me.Lv1.Items.Clear()
        Dim ListSet As New List(Of ListViewItem)
        Dim UnUseExcelR1 As New UnUseExcelDatar
        UnUseExcelR1.ReadRange(r1)
        Dim UnUseExcelR2 As New UnUseExcelDatar
        UnUseExcelR2.ReadRange(r2)
        Dim i As Long   
        Dim j As Long   
        Dim tmpStr As New List(Of String)
        Dim r1Str As String = ""
        Dim r2Str As String = ""
        ' Loops over r1's dimensions, which match r2's after the padding in the caller. A Nothing
        ' value is treated as an empty string, so a blank cell matches an empty-text cell.
        For i = 1 To UnUseExcelR1.rows
            For j = 1 To UnUseExcelR1.cols
                r1Str = UnUseExcelR1.data(i,j)
                r2Str = UnUseExcelR2.data(i,j)
                r1Str = If(r1Str Is Nothing,"",r1Str)
                r2Str = If(r2Str Is Nothing,"",r2Str)
                If r1Str <> r2Str Then
                    Dim c1 As Excel.Range = r1.Cells(i,j)
                    Dim c2 As Excel.Range = r2.Cells(i,j)
                    ' Each row holds r1 address, r1 value, r2 address and r2 value, so the r2
                    ' address sits at SubItems(2). Addresses are relative and carry no sheet name.
                    Dim tt = new ListViewItem()
                    tt.Text = c1.address(false,false)
                    tt.SubItems.Add(r1Str)
                    tt.SubItems.Add(c2.address(false,false))
                    tt.SubItems.Add(r2Str)
                    ListSet.Add(tt)
                End If
            Next
        Next
        ' Items are gathered first and added in one batch between BeginUpdate and EndUpdate to
        ' avoid redrawing once per item.
        Me.Lv1.BeginUpdate()
        Me.Lv1.Items.AddRange(ListSet.ToArray())
        Me.Lv1.EndUpdate()
    End Sub
    
    Private Sub lblColorExact_Click(sender As Object, e As EventArgs) Handles lblColorExact.Click
        On Error Resume Next 
        ' The chosen colour is stored as the label's BackColor, which both colour buttons read;
        ' cancelling keeps the previous colour.
        Dim cd = new ColorDialog()
        If Not cd.ShowDialog() = DialogResult.OK Then
            Exit Sub
        End If
        Me.lblColorExact.BackColor = cd.Color
    End Sub
    
    Private Sub BtnColorExact1_Click(sender As Object, e As EventArgs) Handles Button10.Click
        On Error Resume Next 
        Dim rng1 As Excel.Range = Me.TbRngExact1.GetRange
        Dim rng2 As Excel.Range = Me.TbRngExact2.GetRange
        If IsNothing(rng1) Or IsNothing(rng2) Then
            CommHelper.MSGTT(ResText.CommSelectRange,vbOKOnly, FWW_VelnoMex)
        Else
            Dim str As New List(Of String)
            ' Collects the first-range addresses from the list's main column; they are resolved
            ' against the first range's worksheet.
            For Each lst As ListViewItem In Me.Lv1.Items
                str.Add(lst.Text)
            Next
            ' ToOle gives the integer colour form used by Excel interop calls.
            Dim c1 = ColorTranslator.ToOle(Me.lblColorExact.BackColor)
            _FontColorTextRange1(str,rng1.worksheet, c1)
        End If
    End Sub
    
    Private Sub BtnColorExact2_Click(sender As Object, e As EventArgs) Handles Button5.Click
        On Error Resume Next 
        Dim rng1 As Excel.Range = Me.TbRngExact1.GetRange
        Dim rng2 As Excel.Range = Me.TbRngExact2.GetRange
        If IsNothing(rng1) Or IsNothing(rng2) Then
            CommHelper.MSGTT(ResText.CommSelectRange, vbOKOnly, FWW_VelnoMex)
        Else
            Dim str As New List(Of String)
            For Each lst As ListViewItem In Me.Lv1.Items
                ' Uses SubItems(2), the second-range address column, resolved against the second
                ' range's worksheet.
                str.Add(lst.SubItems(2).Text)
            Next
            Dim c1 = ColorTranslator.ToOle(Me.lblColorExact.BackColor)
            _FontColorTextRange1(str,rng2.worksheet, c1)
        End If
    End Sub
    
End Class
End Namespace
