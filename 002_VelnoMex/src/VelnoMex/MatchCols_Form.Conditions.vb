Imports VelnoMex.Utils
Imports VelnoMex.AlgMatch
Imports VelnoMex.Component
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex
' The multi-condition lookup's handlers (their bodies were not in the repo), on 002's matching engine.
Partial Public Class MatchCols_Form
    Inherits Component.MyForm

    Private Sub InitLvConds()
        lvConds.Columns.Clear()
        lvConds.Columns.Add(Label36.Text, 270)
        lvConds.Columns.Add(Label37.Text, 270)
        lvConds.FullRowSelect = True
        lvConds.ContextMenuStrip = ConMenuStripConds
    End Sub

    Private Sub BtnAddConditon_Click(sender As Object, e As EventArgs) Handles BtnAddConditon.Click
        Dim tar As Range = txtCondRng1.GetRange(), src As Range = txtCondSourceRng1.GetRange()
        If tar Is Nothing OrElse src Is Nothing Then Exit Sub
        lvConds.Items.Add(New ListViewItem({tar.Address(External:=True), src.Address(External:=True)}) With {.Tag = New Range() {tar, src}})
    End Sub

    Private Sub delMenuItem_Click(sender As Object, e As EventArgs) Handles delMenuItem.Click
        For Each it In lvConds.SelectedItems.Cast(Of ListViewItem).ToList()
            it.Remove()
        Next
    End Sub

    ''' <summary>Tab 1: one condition pair; tab 2: the listed pairs. Each result row gets the first source row whose conditions all match.</summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click, btnOk1.Click
        Dim first = sender Is btnOk
        Dim conds As New List(Of Range())
        If first Then
            conds.Add({txtCondRng.GetRange(), txtCondSourceRng.GetRange()})
        Else
            conds.AddRange(lvConds.Items.Cast(Of ListViewItem).Select(Function(it) CType(it.Tag, Range())))
        End If
        Dim data As Range = If(first, txtDataRng, txtDataRng1).GetRange(), rlt As Range = If(first, txtRltRng, txtRltRng1).GetRange()
        If data Is Nothing OrElse rlt Is Nothing OrElse conds.Count = 0 OrElse conds.Any(Function(c) c(0) Is Nothing OrElse c(1) Is Nothing) Then
            Task.ShowError(ResKey.FailedMsg, MsgBoxStyle.OkOnly, Text)
            Exit Sub
        End If
        Try
            Dim tws = rlt.Worksheet, sws = data.Worksheet
            ' Rows of the result against rows of the data, from column A, so the condition columns are sheet columns.
            Dim tarCols = conds.Max(Function(c) c(0).Column)
            Dim srcCols = Math.Max(conds.Max(Function(c) c(1).Column), data.Column + data.Columns.Count - 1)
            Dim TR = tws.Range(tws.Cells(rlt.Row, 1), tws.Cells(rlt.Row + rlt.Rows.Count - 1, tarCols))
            Dim SR = sws.Range(sws.Cells(data.Row, 1), sws.Cells(data.Row + data.Rows.Count - 1, srcCols))
            Dim mat As New AlgMatcher(TR, SR, 0.2)
            For Each c In conds
                mat.WriteCond.Add(c(0).Column)
                mat.SrcCond.Add(c(1).Column)
            Next
            For i = 0 To Math.Min(data.Columns.Count, rlt.Columns.Count) - 1
                mat.SrcWrite.Add(data.Column + i)
                mat.WriteRlt.Add(RangeHelper.GetColName(rlt.Cells(1, i + 1)))
            Next
            Dim res = mat.DoMatchSingle(MatchCompreMode.Complete)
            Backup.Backup_Rng(rlt)
            For i = 0 To res.Count - 1
                For r = 0 To res(i).Count - 1
                    rlt.Cells(r + 1, i + 1).Value = res(i)(r)
                Next
            Next
            Backup.Backup_DoOK(Text)
        Catch ex As Exception
            Log.Err("MatchCols_Form.btnOk: " & ex.ToString())
        End Try
    End Sub

    ''' <summary>Shows the clicked condition pair in the range boxes.</summary>
    Private Sub lvConds_Click(sender As Object, e As EventArgs) Handles lvConds.Click
        If lvConds.SelectedItems.Count = 0 Then Exit Sub
        Dim pair = CType(lvConds.SelectedItems(0).Tag, Range())
        txtCondRng1.SetRange(pair(0))
        txtCondSourceRng1.SetRange(pair(1))
    End Sub

    ''' <summary>Each tab's OK is the Enter key target; the shared help button moves into that tab's group box.</summary>
    Private Sub tabMultiFind_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabMultiFind.SelectedIndexChanged
        Dim i = Math.Max(0, tabMultiFind.SelectedIndex)
        AcceptButton = {btnOk, btnOk1, btnOk2}(i)
        HelpButtonB1.Parent = {GroupBox4, GroupBox5, GroupBox6}(i)
        HelpButtonB1.BringToFront()
    End Sub

    ''' <summary>Tab 3, a cross lookup: each result cell takes the data cell in the source row whose row key equals
    ''' its row's condition and in the source column whose column key equals its column's.</summary>
    Private Sub btnOk2_Click(sender As Object, e As EventArgs) Handles btnOk2.Click
        Dim rngs = {tbRngRowCond, tbRngColCond, tbRngRowCondArea, tbRngColCondArea, tbRngDataArea, tbRngRltArea}.Select(Function(t) t.GetRange()).ToList()
        If rngs.Any(Function(r) r Is Nothing) Then
            Task.ShowError(ResKey.FailedMsg, MsgBoxStyle.OkOnly, Text)
            Exit Sub
        End If
        Try
            Dim keys = rngs.Take(4).Select(Function(r) AlgMatcher.ReadValues(r).Cast(Of Object).Select(Function(v) CStr(If(v, ""))).ToList()).ToList()
            Dim data = rngs(4), rlt = rngs(5)
            Backup.Backup_Rng(rlt)
            For i = 0 To Math.Min(keys(0).Count, rlt.Rows.Count) - 1
                For j = 0 To Math.Min(keys(1).Count, rlt.Columns.Count) - 1
                    Dim rk = keys(0)(i), ck = keys(1)(j)
                    Dim r = keys(2).FindIndex(Function(k) String.Equals(k, rk, StringComparison.OrdinalIgnoreCase))
                    Dim c = keys(3).FindIndex(Function(k) String.Equals(k, ck, StringComparison.OrdinalIgnoreCase))
                    rlt.Cells(i + 1, j + 1).Value = If(rk <> "" AndAlso r >= 0 AndAlso c >= 0, data.Cells(r + 1, c + 1).Value, Nothing)
                Next
            Next
            Backup.Backup_DoOK(Text)
        Catch ex As Exception
            Log.Err("MatchCols_Form.btnOk2: " & ex.ToString())
        End Try
    End Sub

End Class
End Namespace
