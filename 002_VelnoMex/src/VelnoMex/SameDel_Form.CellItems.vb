' Removes repeated items inside each cell's text: the click handler reads the options, trims the
' selection to the used area, backs it up and calls SameDel_Action, which reads the cells into an
' array, runs SameDel one or more times and writes the array back. SameDel splits each cell with
' ItemSplit_List, counts each item, picks a set of items by count and then drops them, keeps one
' copy of each, or keeps only the items seen once, before joining with the link string. The combo
' and spin handlers keep the options consistent before the click.
Option Compare Text

Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Namespace VelnoMex
Partial Public Class SameDel_Form
    Inherits Component.MyForm

#Region "同行同列重复内容删除"
    ''' <summary>
    ''' Orders integers ascending, returning 1, -1 or 0.
    ''' </summary>
    Public Class IntComparer_Asc
        Implements IComparer(Of Integer)


        Public Function Compare(x As Integer, y As Integer) As Integer _
           Implements IComparer(Of Integer).Compare
            Dim returnVal As Integer

            If x > y Then

                returnVal = 1
            ElseIf x < y Then

                returnVal = -1
            Else

                returnVal = 0
            End If

            Return returnVal
        End Function

    End Class
    ''' <summary>
    ''' Stops the lower bound going above the upper bound by resetting it to the upper value after a
    ''' warning.
    ''' </summary>
    Private Sub nudMin4_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudMin4.ValueChanged
        If nudMin4.Value > nudMax4.Value Then
            CommHelper.MSGTT(Lang.IntasNumber_InvalidRange, vbOKOnly, "提示")
            nudMin4.Value = nudMax4.Value
        End If
    End Sub
    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        Me.Close()
    End Sub
    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        ' Errors do not stop the handler; the Err check after SameDel_Action reports any failure
        ' it rethrows, and the backup is then not committed.
        On Error Resume Next
        Dim rng1 As Excel.Range = Textbox_rng5.GetRange
        If rng1 Is Nothing Then
            CommHelper.MSGTT(Lang.RangeError, vbOKOnly, "提示")
            Return
        End If

        '取消不重叠的全列或全行
        rng1 = GLB.xlApp.Intersect(rng1.Worksheet.UsedRange, rng1)

        ' Intersect gives Nothing when the selection does not overlap the used range.
        If rng1 Is Nothing Then
            CommHelper.MSGTT("所选区域都是空区域或未选择区域！", vbInformation, "提示")
            Return
        End If

        '【判断同行还是同列】
        Dim tb = 0 '默认同行
        ' tb selects the keep rule: 0 drops the chosen items, 1 keeps the first copy of each, 2
        ' keeps the last copy.
        If Me.cmbSave5.SelectedIndex = 0 Then
            tb = 0
        End If
        If Me.cmbSave5.SelectedIndex = 1 Then
            tb = 1
        End If
        If Me.cmbSave5.SelectedIndex = 2 Then
            tb = 2
        End If
        '【判断删除哪一个】
        If Me.cmbCount5.SelectedIndex = 0 Then
            ' Count mode 0 with save index 0 is turned into keep-first, so mode 0 never drops
            ' every item.
            If Me.cmbSave5.SelectedIndex = 0 Then
                tb = 1
            End If
        End If
        ' Count mode 1 always drops, which is why its save panel is hidden.
        If Me.cmbCount5.SelectedIndex = 1 Then
            tb = 0
        End If

        '分隔符
        Dim lstSepor As New List(Of String)
        ' Up to five separators, each applied in turn, so "a;b,c" with ";" and "," yields a, b, c.
        If Me.TextBox1.Text.Length > 0 Then
            lstSepor.Add(Me.TextBox1.Text)
        End If
        If Me.TextBox2.Text.Length > 0 Then
            lstSepor.Add(Me.TextBox2.Text)
        End If
        If Me.TextBox3.Text.Length > 0 Then
            lstSepor.Add(Me.TextBox3.Text)
        End If
        If Me.TextBox4.Text.Length > 0 Then
            lstSepor.Add(Me.TextBox4.Text)
        End If
        If Me.cmb_sp4.Text.Length > 0 Then
            Dim sp = Me.cmb_sp4.Text
            ' The none entry means a line break inside the cell.
            If sp = Lang.NoneStr Then sp = vbLf
            lstSepor.Add(sp)
        End If

        If lstSepor.Count <= 0 Then
            CommHelper.MSGTT(Lang.SepMustInput, MsgBoxStyle.Information, "提示")
            Return
        End If
        '连接符
        Dim lnksep = TextBox6.Text
        '【区域】
        Backup.Backup_Rng(rng1)
        '【复制操作】
        Err.Clear()
        ' Backup_DoOK runs only after a clean pass, so a failed run leaves the backup uncommitted.
        Call SameDel_Action(rng1, tb, lstSepor, lnksep)
        If Err.Number <> 0 Then
            CommHelper.MSGTT(Err.Description, vbOKOnly, "提示")
            Return
        End If
        Backup.Backup_DoOK(Lang.SameDelCur)
        Me.Close()

    End Sub

    '同行同列重复内容删除
    Private Sub SameDel_Action(ByVal rngTarget As Excel.Range, tb As Integer, lstSepor As List(Of String), lnksep As String)
        Try

            Dim arr As Object(,)
            UnUseExcelHelper.ReadRange(rngTarget, arr)
            Dim iCount1 As Long = rngTarget.Rows.Count
            Dim iCount2 As Long = rngTarget.Columns.Count

            ' Mode 0 and 2 use every item; mode 1 uses items seen exactly once; mode 3 repeats the
            ' pass for each count from the lower to the upper spin value.
            Select Case Me.cmbCount5.SelectedIndex
                Case 0
                    arr = SameDel(rngTarget, arr, lstSepor, lnksep, tb, 0, 0)
                Case 1
                    arr = SameDel(rngTarget, arr, lstSepor, lnksep, tb, 1, 1)
                Case 2
                    arr = SameDel(rngTarget, arr, lstSepor, lnksep, tb, 0, 0)
                Case 3
                    Dim Start As Integer = Me.nudMin5.Value
                    Dim [End] As Integer = Me.nudMax5.Value
                    ' Each pass re-splits the text joined by the previous one, so with link ","
                    ' and range 2 to 3, "a,a,b,b,b" under drop loses a first, giving "b,b,b", then
                    ' loses b, giving an empty cell.
                    For i As Integer = Start To [End]
                        arr = SameDel(rngTarget, arr, lstSepor, lnksep, tb, i, 1)
                    Next
            End Select
            ' The whole array is written back in one call, using the range's row and column
            ' counts.
            UnUseExcelHelper.WriteRange(rngTarget, arr, iCount1, iCount2)

        Catch ex As Exception
            Log.Err(ex.ToString & Lang.Separator & ex.StackTrace)
            Throw
        End Try
    End Sub

    '执行实际的工作
    Private Function SameDel(rngTarget As Excel.Range, myarr As Object, lstSepor As List(Of String), lnksep As String, tb As Integer, iMode As Integer, iMode2 As Integer)
        ' Errors are logged and the array, as far as processed, is returned.
        Try

            Dim iCount1 As Long = rngTarget.Rows.Count
            Dim iCount2 As Long = rngTarget.Columns.Count
            Dim i As Long
            Dim j As Long
            Dim myCon As New Dictionary(Of String, Integer)
            Dim myStr As String = ""
            Dim myCon_Con As New Dictionary(Of String, Integer)

            '打标记字典
            Dim myCon_1 As List(Of String) = New List(Of String)
            Dim lst As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)

            For j = 1 To iCount2
                For i = 1 To iCount1
                    '获取项的值
                    myStr = myarr(i, j)
                    ' Empty cells stay untouched; a cell holding "" splits to no items and is
                    ' skipped by the count check.
                    If myStr Is Nothing Then
                        Continue For
                    End If
                    Dim lstStr As List(Of String) = ItemSplit_List(myStr, lstSepor)
                    myCon.Clear()
                    myCon_Con.Clear()
                    myCon_1.Clear()
                    For Each sitem As String In lstStr
                        If Not myCon.ContainsKey(sitem) Then
                            myCon.Add(sitem, 1)
                        Else
                            myCon(sitem) += 1
                        End If
                    Next
                    If myCon.Count <= 0 Then
                        Continue For
                    End If

                    '先把执行i次的保留下来
                    If iMode <> 0 Then
                        For Each kvp In myCon
                            If kvp.Value = iMode Then
                                myCon_Con.Add(kvp.Key, iMode)
                            End If
                        Next
                    End If
                    ' iMode2 chooses between all counted items and only those matching iMode.
                    If iMode2 = 0 Then
                        lst = myCon
                    Else
                        lst = myCon_Con
                    End If
                    '第一种
                    Dim lstNewP As List(Of String) = New List(Of String)
                    ' Drop rule: every item in lst disappears, so mode 1 turns "a,b,a" into "a,a".
                    If tb = 0 Then
                        For Each sitem As String In lstStr
                            If lst.ContainsKey(sitem) Then
                            Else
                                lstNewP.Add(sitem)
                            End If
                        Next
                        ' Mode 2 rebuilds the list with only items counted once, so "a,b,a"
                        ' becomes "b"; lst is myCon here, so every item has a count.
                        If Me.cmbCount5.SelectedIndex = 2 Then
                            lstNewP.Clear()
                            For Each sitem As String In lstStr
                                If lst(sitem) = 1 Then
                                    lstNewP.Add(sitem)
                                End If
                            Next
                        End If
                    End If
                    If tb <> 0 Then
                        If tb = 2 Then
                            ' Reversing in place makes the first-copy rule keep the last copy; the
                            ' result is reversed back below.
                            lstStr.Reverse()

                        End If

                        For Each sitem As String In lstStr
                            If lst.ContainsKey(sitem) Then
                                ' myCon_1 remembers which chosen items were already emitted for
                                ' this cell, so later copies are dropped while unchosen items all
                                ' pass.
                                If Not myCon_1.Contains(sitem) Then
                                    myCon_1.Add(sitem)
                                    lstNewP.Add(sitem)
                                End If
                            Else
                                lstNewP.Add(sitem)
                            End If
                        Next


                    End If
                    If tb = 2 Then
                        ' "a,b,a,c" reversed is c,a,b,a, kept as c,a,b, restored as b,a,c,
                        ' preserving original order for the survivors.
                        lstNewP.Reverse()
                    End If
                    '合并字符
                    myarr(i, j) = String.Join(lnksep, lstNewP.ToList)
                Next
            Next
        Catch ex As Exception
            Log.Err(ex.ToString & Lang.Separator & ex.StackTrace)
        End Try
        Return myarr
    End Function
    ''' <summary>
    ''' Splits a string by each separator in order, feeding every piece into the next separator's
    ''' pass.
    ''' </summary>
    Private Function ItemSplit_List(ByVal myStr As String, lstSepor As List(Of String))
        Dim lstRet As New List(Of String)
        lstRet.Add(myStr)
        Try

            For Each sep As String In lstSepor
                Dim newLst As List(Of String) = New List(Of String)
                For Each sold In lstRet
                    Dim startIndex As Integer = 0
                    ' A trailing separator adds no empty item because the loop ends once
                    ' startIndex reaches the length, but a leading one does: ",a" gives "" and
                    ' "a".
                    While startIndex < sold.Length
                        Dim index As Integer = sold.IndexOf(sep, startIndex)
                        If index = -1 Then
                            newLst.Add(sold.Substring(startIndex))
                            Exit While
                        End If
                        newLst.Add(sold.Substring(startIndex, index - startIndex))
                        ' Skipping the full separator length lets multi-character separators work.
                        startIndex = index + sep.Length
                    End While
                Next
                lstRet = newLst
            Next
        Catch ex As Exception
            Log.Err(ex.ToString & Lang.Separator & ex.StackTrace)
        End Try
        Return lstRet
    End Function
    Private Sub cmbCount5_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbCount5.SelectedIndexChanged
        sameDel_ComboSet()

        ' Resetting the save choice on every mode change means an earlier choice never carries
        ' over to a mode that may not offer it.
        Me.PanelCount5.Visible = False
        Me.cmbSave5.SelectedIndex = 0
        '显示选择次数的
        If Me.cmbCount5.SelectedIndex = 3 Then
            Me.PanelCount5.Visible = True
        End If
        '控制是哪里开始删除
        If Me.cmbCount5.SelectedIndex = 0 Then
            ' Mode 0 blanks the first save entry and selects the next one, so it offers only
            ' keep-first or keep-last; other modes restore the drop label.
            Me.cmbSave5.Items(0) = ""


            Me.cmbSave5.SelectedIndex = 1
        Else
            Me.cmbSave5.Items(0) = Lang.sameDelZy
        End If
        If Me.cmbCount5.SelectedIndex = 1 Then
            Me.PanelSave5.Visible = False
        Else
            Me.PanelSave5.Visible = True
        End If

    End Sub

    Private Sub nudMin5_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudMin5.ValueChanged
        If nudMin5.Value > nudMax5.Value Then
            CommHelper.MSGTT(Lang.IntasNumber_InvalidRange, vbOKOnly, "提示")
            nudMin5.Value = nudMax5.Value
        End If
    End Sub

    ''' <summary>
    ''' All save combos share sameDel_ComboSet, so any save choice refreshes the same dependent
    ''' settings.
    ''' </summary>
    Private Sub cmbSave_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbSave.SelectedIndexChanged
        sameDel_ComboSet()
    End Sub

    Private Sub cmbSave2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbSave2.SelectedIndexChanged
        sameDel_ComboSet()
    End Sub

    Private Sub cmbSave3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbSave3.SelectedIndexChanged
        sameDel_ComboSet()
    End Sub

    Private Sub cmbSave4_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbSave4.SelectedIndexChanged
        sameDel_ComboSet()
    End Sub

    Private Sub cmbSave5_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbSave5.SelectedIndexChanged
        sameDel_ComboSet()
    End Sub

#End Region

End Class

End Namespace
