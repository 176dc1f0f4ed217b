' Lets the user pick a worksheet range, reshape it under one of three tab layouts, preview the
' result in a grid and write it back into the workbook. The three range boxes start from the
' current Excel selection and are kept pointing at one shared range, and any change reruns
' ResetData. View flags the shown tab and runs DoTrans. Export writes out sData and dtView, with
' edited header cells copied back first, at a chosen anchor inside a backup block with screen
' updating and calculation turned off. A tab's Tag decides whether the sample picture or the grid
' is shown for that tab.
Option Compare Text

Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex
Partial Public Class Dimension_Form
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents lvData As System.Windows.Forms.ListView
    Friend WithEvents lvCol As System.Windows.Forms.ListView
    Friend WithEvents lvRow As System.Windows.Forms.ListView
    Friend WithEvents lvAll As System.Windows.Forms.ListView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 重置ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents ckComment1 As System.Windows.Forms.CheckBox
    Friend WithEvents ckComment2 As System.Windows.Forms.CheckBox
    Friend WithEvents ckComment3 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox

    Private Sub Dimension_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any error in the steps below passes silently to the next statement, so a failed range
        ' initialisation does not stop the form from opening.
        On Error Resume Next
        With TabControl1
            .SelectedIndex = 0
        End With

        ' All three range boxes start from the same current Excel selection.
        Textbox_rng1.Init(VelnoMex.Constant.GLB.xlApp.Selection)
        Textbox_rng2.Init(VelnoMex.Constant.GLB.xlApp.Selection)
        Textbox_rng3.Init(VelnoMex.Constant.GLB.xlApp.Selection)
        InitData()
        ShowSample(TabControl1.SelectedTab)
        FormBorderStyle = FormBorderStyle.Sizable
    End Sub

    ''' <summary>
    ''' Because colrng is ByRef, the caller's range is replaced by its overlap with the used range,
    ''' so A1:D1000 with a used range of A1:C20 comes back as A1:C20. The function shows a message
    ''' and returns False when there is no overlap, when the overlap is a single cell, or when it is
    ''' an entire row or column.
    ''' </summary>
    Private Function CheckCols(ByRef colrng As Range) As Boolean
        colrng = VelnoMex.Constant.GLB.xlApp.Intersect(colrng.Worksheet.UsedRange, colrng)
        If colrng Is Nothing Then
            CommHelper.MSGTT(R.string_rng_intersect_none, MsgBoxStyle.OkOnly, R.string_MsgBox_title)
            Return False
        End If
        If colrng.Rows.Count = 1 And colrng.Columns.Count = 1 Then
            CommHelper.MSGTT(R.string_rng_mulit_cell, MsgBoxStyle.OkOnly, R.string_MsgBox_title)
            Return False
        End If
        If RangeHelper.IsEntireRowOrCol(colrng) Then
            CommHelper.MSGTT(R.string_rng_entire_row_col, MsgBoxStyle.OkOnly, R.string_MsgBox_title)
            Return False
        End If

        Return True
    End Function


    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        dgCols.DataSource = Nothing
        picSample.Visible = False
        dgCols.Visible = True

        ' Tag 1 marks the page whose TabIndex equals the selected index as having a result, and
        ' Tag 0 marks every other page. ShowSample reads this flag to show the grid instead of the
        ' picture.
        For Each tp As TabPage In TabControl1.TabPages
            If tp.TabIndex = TabControl1.SelectedIndex Then
                tp.Tag = 1
            Else
                tp.Tag = 0
            End If
        Next
        DoTrans()
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        ' When nothing has been viewed yet, the transform runs once here. If it still yields no
        ' data, the export stops.
        If sData Is Nothing Then DoTrans()
        If sData Is Nothing Then Return
        ' Row 0 of the grid can be edited on the cross-table tab, so the edited header values are
        ' copied back into sData before writing.
        For i As Integer = 0 To dtView.Columns.Count - 1
            sData(0, i) = dtView.Rows(0)(i)
        Next
        ' Tab 0 uses ckComment1, tab 1 uses ckComment2, and any other tab uses ckComment3.
        Dim isComment As Boolean = If(TabControl1.SelectedIndex = 0, ckComment1.Checked, If(TabControl1.SelectedIndex = 1, ckComment2.Checked, ckComment3.Checked))

        Dim xlRng As Range = RangeHelper.InputBoxRange(Me, R.string_Input_ExportTo, R.存放结果, "", 8)
        If xlRng Is Nothing Then Return

        ' Only the top-left cell of the picked range is used as the anchor.
        xlRng = xlRng.Cells(1, 1)
        ' The whole result must fit inside the grid limits. For example, an anchor at row 10 with
        ' 5 rows needs 15 <= lstRowCount - 1.
        If xlRng.Row + dtView.Rows.Count > lstRowCount - 1 Then
            CommHelper.MSGTT(ResText.FormatArray(R.string_Msg_ResultRowOver, "", New Object() {lstRowCount.ToString}), MsgBoxStyle.OkOnly, R.string_MsgBox_title)
            Return
        ElseIf xlRng.Column + dtView.Columns.Count > lstColCount - 1 Then
            CommHelper.MSGTT(ResText.FormatArray(R.string_Msg_ResultColOver, "", New Object() {lstColCount.ToString}), MsgBoxStyle.OkOnly, R.string_MsgBox_title)
            Return
        End If

        ' The workbook is backed up before anything is written.
        Backup.Backup_File(xlRng.Worksheet.Parent)
        With GLB.xlApp
            .ScreenUpdating = False
            .DisplayAlerts = False
            .Calculation = XlCalculation.xlCalculationManual
        End With


        Try
            RangeHelper.WriteTable(xlRng, dtView, 0)
            ' Each entry holds a source address on rngSource's sheet and a row and column offset
            ' from the anchor. Entries without both offsets are skipped. Each copy goes through the
            ' clipboard.
            If isComment And lstComment.Count > 0 Then
                For Each ele() As String In lstComment
                    Dim xlSource As Range = rngSource.Worksheet.Range(ele(0))
                    If ele(1) Is Nothing Or ele(2) Is Nothing Then
                        Continue For
                    Else
                        ' The offsets are read as integers from the anchor cell. Entry values "2"
                        ' and "1" therefore paste into the cell two rows below and one column
                        ' right of the anchor.
                        Dim xlTarget As Range = xlRng.Offset(CInt(ele(1)), CInt(ele(2)))
                        xlSource.Copy()
                        xlTarget.PasteSpecial(XlPasteType.xlPasteComments, XlPasteSpecialOperation.xlPasteSpecialOperationNone)
                    End If
                Next
            End If
        Finally
            ' This runs even if writing fails, so the backup step is completed and alerts, screen
            ' updating and automatic calculation are always restored.
            Backup.Backup_DoOK(R.commit_Result)
            With GLB.xlApp
                .DisplayAlerts = True
                .ScreenUpdating = True
                .Calculation = XlCalculation.xlCalculationAutomatic
            End With
        End Try
        ' The form closes only when the write finished without an exception.
        Me.Close()
    End Sub


    ''' <summary>
    ''' View and Export are single button instances that move onto whichever tab is shown.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim currentTabPage As TabPage = TabControl1.SelectedTab
        ShowSample(currentTabPage)
        btnView.Parent = currentTabPage
        btnExport.Parent = currentTabPage
    End Sub

#Region "多选列-外提行"

    Private Sub dgCols_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgCols.CellEnter
        ' A cell becomes read-only unless the third tab is active and the cell is in the header
        ' row 0. That header row is the only editable part, and btnExport copies it back into
        ' sData.
        If TabControl1.SelectedIndex < 2 OrElse Not e.RowIndex < 1 Then
            dgCols.CurrentCell.ReadOnly = True
        End If
    End Sub

    Private Sub dgCols_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgCols.RowsAdded
        Dim Index As Integer = e.RowIndex
        ' Row 0 on the third tab gets a distinct colour to mark it as the editable header.
        If Index = 0 Then
            If TabControl1.SelectedIndex = 2 Then
                Dim cRow As DataGridViewRow = dgCols.Rows(Index)
                cRow.DefaultCellStyle.BackColor = Color.LightSteelBlue
            End If
        End If
    End Sub

#End Region

#Region "介绍页示意图"

    ''' <summary>
    ''' The third tab's sample picture depends on both check boxes, so each toggle redraws it.
    ''' </summary>
    Private Sub chkR2C_CheckedChanged(sender As Object, e As EventArgs) Handles chkR2C.CheckedChanged
        ShowSample(TabControl1.SelectedTab)
    End Sub

    Private Sub chkTitleData_CheckedChanged(sender As Object, e As EventArgs) Handles chkTitleData.CheckedChanged
        ShowSample(TabControl1.SelectedTab)
    End Sub

    Private Sub ShowSample(tab As TabPage)
        ' The integer result converts to Boolean. The picture shows, and the grid hides, while the
        ' tab's Tag is Nothing or 0.
        picSample.Visible = If(tab.Tag IsNot Nothing AndAlso tab.Tag <> 0, 0, 1)
        dgCols.Visible = Not picSample.Visible

        If TabControl1.SelectedIndex = 1 Then
            picSample.Image = My.Resources.Image_Dimension_Col2Row
        ElseIf TabControl1.SelectedIndex = 2 Then
            ' The four check-box combinations each pick one image. R2C on picks a Cell2Col image
            ' and R2C off picks a Cell2Row image; the "_2" variants are used when chkTitleData is
            ' off.
            If chkR2C.Checked And chkTitleData.Checked Then picSample.Image = My.Resources.Image_Dimension_Cell2Col
            If chkR2C.Checked And Not chkTitleData.Checked Then picSample.Image = My.Resources.Image_Dimension_Cell2Col_2
            If Not chkR2C.Checked And chkTitleData.Checked Then picSample.Image = My.Resources.Image_Dimension_Cell2Row
            If Not chkR2C.Checked And Not chkTitleData.Checked Then picSample.Image = My.Resources.Image_Dimension_Cell2Row_2
            ckDataTitle.Visible = chkTitleData.Checked
            ' Unchecking chkTitleData both hides ckDataTitle and clears it, so a stale tick cannot
            ' carry over.
            ckDataTitle.Checked = If(chkTitleData.Checked, ckDataTitle.Checked, False)
        Else
            picSample.Image = My.Resources.Image_Dimension_Row2Col
        End If
    End Sub

#End Region

#Region "右键菜单-重置加载"

    Private Sub ReloadWorkSheet_Click(sender As Object, e As EventArgs) Handles 重置ToolStripMenuItem.Click
        ResetData()
    End Sub

    ''' <summary>
    ''' Whichever box changed, the other two are set to the same range.
    ''' </summary>
    Private Sub Textbox_rng_RangeChanged(sender As Object, e As EventArgs) Handles Textbox_rng2.RangeChanged, Textbox_rng1.RangeChanged, Textbox_rng3.RangeChanged
        Dim TextBox As Textbox_rng = DirectCast(sender, Textbox_rng)
        Dim activeRng As Range = TextBox.GetRange
        If activeRng IsNot Nothing Then
            If TextBox.Name <> Textbox_rng1.Name Then Textbox_rng1.SetRange(activeRng)
            If TextBox.Name <> Textbox_rng2.Name Then Textbox_rng2.SetRange(activeRng)
            ' Both branches call ResetData, so it runs once per change that has a non-null range.
            If TextBox.Name <> Textbox_rng3.Name Then
                Textbox_rng3.SetRange(activeRng)
                ResetData()
            Else
                ResetData()
            End If
        End If
    End Sub
#End Region

#Region "ListView拖拽(字段分类)"

    ''' <summary>
    ''' This starts a move-drag of the pressed item, and any error during the drag is ignored.
    ''' </summary>
    Private Sub MoveMulti_ListView(sender As Object, e As ItemDragEventArgs)
        On Error Resume Next
        Dim thisLv As ListView = DirectCast(sender, ListView)
        thisLv.DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    ''' <summary>
    ''' Every drag entering the list is accepted as a move.
    ''' </summary>
    Private Sub MoveMulti_DragEnter(sender As Object, e As DragEventArgs)
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub MoveMulti_DragDrop(sender As Object, e As DragEventArgs)
        Dim thisLv As ListView = DirectCast(sender, ListView)
        Dim draggedItem As ListViewItem = DirectCast(e.Data.GetData(GetType(ListViewItem)), ListViewItem)
        Dim mousePoint As System.Drawing.Point = New System.Drawing.Point(e.X, e.Y)
        Dim clientPoint As System.Drawing.Point = thisLv.PointToClient(mousePoint)
        Dim targetItem As ListViewItem = thisLv.GetItemAt(clientPoint.X, clientPoint.Y)
        If targetItem Is Nothing Then
            ' Both branches append at the end of the list, so the drop position never sets the
            ' order.
            thisLv.Items.Add(draggedItem.Text) '允许拖到目标ListView的空白处
        Else
            thisLv.Items.Add(draggedItem.Text)
        End If
        ' Only the item's text is carried over before the source item is removed. Dropping into
        ' the same list therefore moves the item to the end.
        draggedItem.Remove()
    End Sub

#End Region

End Class
End Namespace
