Option Compare Text

Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Namespace VelnoMex
Partial Public Class SameDel_Form

    ''' <summary>How often each cell text occurs in the area (empty cells left out).</summary>
    Private Function GetAllKey(r As Excel.Range, value2 As Object(,)) As Dictionary(Of String, Integer)
        Dim dic As New Dictionary(Of String, Integer)
        For i As Integer = 1 To r.Rows.Count
            For j As Integer = 1 To r.Columns.Count
                Dim key As String = CStr(value2(i, j))
                If String.IsNullOrEmpty(key) Then Continue For
                dic(key) = If(dic.ContainsKey(key), dic(key) + 1, 1)
            Next
        Next
        Return dic
    End Function

    ''' <summary>
    ''' Removes the rows whose chosen columns repeat (iSave 0 all of them, 1 all but the first, 2 all
    ''' but the last); the rows left move up inside the range, the rest of the range is cleared.
    ''' bCase compares case-sensitively, bSpace ignores blanks.
    ''' </summary>
    Private Sub DupFinder_RmCol(rng As Excel.Range, iSave As Integer, cols As List(Of Integer), bCase As Boolean, bSpace As Boolean)
        rng = GLB.xlApp.Intersect(rng, rng.Worksheet.UsedRange)
        If rng Is Nothing Then Exit Sub
        Dim data(,) As Object = Nothing
        Component.UnUseExcelHelper.ReadRange(rng, data)
        Dim rows As Integer = rng.Rows.Count, colCount As Integer = rng.Columns.Count
        Dim keys(rows) As String
        Dim count As New Dictionary(Of String, Integer)
        For i As Integer = 1 To rows
            Dim k As String = String.Join(vbTab, cols.Select(Function(c) CStr(data(i, c))))
            If Not bCase Then k = k.ToLowerInvariant()
            If bSpace Then k = k.Replace(" ", "")
            keys(i) = k
            count(k) = If(count.ContainsKey(k), count(k) + 1, 1)
        Next
        Dim seen As New Dictionary(Of String, Integer)
        Dim kept As New List(Of Integer)
        For i As Integer = 1 To rows
            Dim k = keys(i)
            seen(k) = If(seen.ContainsKey(k), seen(k) + 1, 1)
            If count(k) = 1 OrElse (iSave = 1 AndAlso seen(k) = 1) OrElse (iSave = 2 AndAlso seen(k) = count(k)) Then kept.Add(i)
        Next
        Dim result(rows, colCount) As Object
        For n As Integer = 0 To kept.Count - 1
            For c As Integer = 1 To colCount
                result(n + 1, c) = data(kept(n), c)
            Next
        Next
        Backup.Backup_Rng(rng)
        Component.UnUseExcelHelper.WriteRange(rng, result, rows, colCount)
        Backup.Backup_DoOK(Language.GetString(Language.GetString_En.Backup_OK_Remove))
    End Sub

    ''' <summary>The first tab's save choices, before cmbCount_SelectedIndexChanged adjusts them.</summary>
    Private Sub Reset_cmbSave()
        If cmbSave.Items.Count > 0 Then cmbSave.Items(0) = Language.GetString(Language.GetString_En.SameDel_Form_DelAll)
    End Sub

    ''' <summary>Each tab shows its count range only in count-range mode (index 3).</summary>
    Private Sub sameDel_ComboSet()
        PanelCount2.Visible = cmbCount2.SelectedIndex = 3
        PanelCount3.Visible = cmbCount3.SelectedIndex = 3
        PanelCount4.Visible = cmbCount4.SelectedIndex = 3
        PanelCount5.Visible = cmbCount5.SelectedIndex = 3
    End Sub

    Private Sub CloseTab_Click(sender As Object, e As EventArgs) Handles Button3.Click, Button5.Click, Button7.Click
        Me.Close()
    End Sub

    Private Sub nudMin23_ValueChanged(sender As Object, e As EventArgs) Handles nudMin2.ValueChanged, nudMin3.ValueChanged
        ' As on the first tab: the minimum is kept at or below the maximum.
        Dim nudMinX As NumericUpDown = CType(sender, NumericUpDown)
        Dim nudMaxX As NumericUpDown = If(sender Is nudMin2, nudMax2, nudMax3)
        If nudMinX.Value > nudMaxX.Value Then
            CommHelper.MSGTT(Language.Getstring(Language.GetString_En.CompSearch_ValueErr_Msg), MsgBoxStyle.OkOnly, Language.GetString(Language.GetString_En.Tooltip_Remind_CN))
            nudMinX.Value = nudMaxX.Value
        End If
    End Sub

    Private Sub cmbCount23_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCount2.SelectedIndexChanged, cmbCount3.SelectedIndexChanged
        ' As cmbCount_SelectedIndexChanged on the first tab.
        Dim cmbCountX As ComboBox = CType(sender, ComboBox)
        Dim cmbSaveX As ComboBox = If(sender Is cmbCount2, cmbSave2, cmbSave3)
        Dim panelCountX As Panel = If(sender Is cmbCount2, PanelCount2, PanelCount3)
        Dim panelSaveX As Panel = If(sender Is cmbCount2, PanelSave2, PanelSave3)
        panelCountX.Visible = cmbCountX.SelectedIndex = 3
        If cmbCountX.SelectedIndex = 0 Then
            cmbSaveX.Items(0) = ""
            cmbSaveX.SelectedIndex = 1
        Else
            cmbSaveX.Items(0) = Language.GetString(Language.GetString_En.SameDel_Form_DelAll)
            cmbSaveX.SelectedIndex = 0
        End If
        panelSaveX.Visible = cmbCountX.SelectedIndex <> 1
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' The new tab's range box starts at the selection when it is still empty.
        Dim tb As Textbox_rng = {Textbox_rng1, Textbox_rng2, Textbox_rng3, Textbox_rng4, Textbox_rng5}(TabControl1.SelectedIndex)
        If tb.GetRange() Is Nothing Then tb.Init(GLB.xlApp.Selection)
    End Sub

End Class
End Namespace
