Option Compare Text

Imports Newtonsoft.Json
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Excel = Microsoft.Office.Interop.Excel

Namespace VelnoMex
Partial Public Class TemplateFill_FormV2

    ''' <summary>Takes the grid and the options into the setting that is saved.</summary>
    Private Sub SaveSetting(setting As TemplateSettingV2)
        ' Only the sheet names are saved; LoadSetting below does not read TemplateSheet or
        ' DataSheet back.
        setting.TemplateSheet = TbsTemplate.wsName
        setting.DataSheet = TbsData.wsName
        ' The old cell entries are cleared first, so saving again into the same setting object
        ' replaces the rows instead of adding to them.
        setting.Cells.Clear()
        For Each row As DataGridViewRow In RowMergeView1.Rows
            ' The two check columns become one mode: column 2 checked gives 1, else column 3
            ' checked gives 2, else 0. If both are checked, 1 wins. For example, down checked and
            ' right unchecked is stored as "1".
            Dim mode As Integer = If(CBool(row.Cells(2).Value), 1, If(CBool(row.Cells(3).Value), 2, 0))
            ' Each entry is three strings (address, mode, field name), and LoadSetting reads them
            ' back by these same indexes.
            setting.Cells.Add({CStr(row.Cells(0).Value), mode.ToString(), CStr(row.Cells(4).Value)})
        Next
        setting.Options.Clear()
        ' Options are keyed by control name, and LoadSetting finds each control again by that
        ' name. The late-bound Checked works because both CheckBox and RadioButton have it.
        For Each c As Control In {CheckBoxAutoNum, CheckBoxCopyFormat, CheckBoxIsAutoImage, CheckBoxIsLink, ckDeleteBlankRC, CheckBoxNoFirst, RadioButtonDown, RadioButtonRight}
            setting.Options(c.Name) = CType(c, Object).Checked.ToString()
        Next
        ' Combo boxes are stored by index, not by text, so the saved value only means the same
        ' thing while the item order stays the same.
        For Each c As ComboBox In {ComboBoxGroup, ComboBoxInsertType, ComboBoxSave}
            setting.Options(c.Name) = c.SelectedIndex.ToString()
        Next
        setting.Options(NumericUpDown1.Name) = NumericUpDown1.Value.ToString()
        setting.Options(tbKeys.Name) = tbKeys.Text
    End Sub

    ''' <summary>Puts a saved setting back into the grid and the options.</summary>
    Private Sub LoadSetting(setting As TemplateSettingV2)
        ' The grid and p_rng_termary are rebuilt together, one address per row in the same order.
        RowMergeView1.Rows.Clear()
        p_rng_termary = New List(Of String)
        For Each cell In setting.Cells
            Dim i As Integer = RowMergeView1.Rows.Add()
            p_rng_termary.Add(cell(0))
            RowMergeView1.Rows(i).Cells(0).Value = cell(0)
            ' Mode "0", "1" and "2" each set exactly one of columns 1 to 3 to True. Any other mode
            ' string leaves all three False.
            RowMergeView1.Rows(i).Cells(1).Value = cell(1) = "0"
            RowMergeView1.Rows(i).Cells(2).Value = cell(1) = "1"
            RowMergeView1.Rows(i).Cells(3).Value = cell(1) = "2"
            ' The field name is added to the combo column's items before it is assigned, because a
            ' DataGridView combo cell raises DataError for a value that is not among its items.
            If Not Column5.Items.Contains(cell(2)) Then Column5.Items.Add(cell(2))
            RowMergeView1.Rows(i).Cells(4).Value = cell(2)
        Next
        For Each kv In setting.Options
            ' FirstOrDefault gives Nothing when no control has the saved name. None of the TypeOf
            ' tests match Nothing, so that option is skipped.
            Dim c As Control = Controls.Find(kv.Key, True).FirstOrDefault()
            If TypeOf c Is CheckBox Then CType(c, CheckBox).Checked = CBool(kv.Value)
            If TypeOf c Is RadioButton Then CType(c, RadioButton).Checked = CBool(kv.Value)
            If TypeOf c Is ComboBox Then CType(c, ComboBox).SelectedIndex = CInt(kv.Value)
            If TypeOf c Is NumericUpDown Then CType(c, NumericUpDown).Value = CDec(kv.Value)
            If TypeOf c Is TextBox Then c.Text = kv.Value
        Next
    End Sub

    ''' <summary>Writes the current setting to a JSON file the user chooses.</summary>
    Private Sub SaveConfigerToFolder()
        ' The form's caption becomes the setting name and the default file name.
        Dim setting As New TemplateSettingV2 With {.Name = Text}
        SaveSetting(setting)
        Using dlg As New SaveFileDialog With {.Filter = "JSON|*.json", .FileName = setting.Name & ".json"}
            ' Cancelling the dialog leaves without writing any file.
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            IO.File.WriteAllText(dlg.FileName, JsonConvert.SerializeObject(setting, Formatting.Indented))
        End Using
    End Sub

    ''' <summary>Asks for one of the saved settings by name.</summary>
    Private Function ChooseSetting(title As String) As TemplateSettingV2
        ' The stored settings are reloaded first, so the list of names is current.
        TemplateSettingMagV2.LoadSetting()
        Dim names As String = String.Join(vbCrLf, TemplateSettingMagV2.Settings.Select(Function(s) s.Name))
        Dim name As String = InputBox(names, title)
        ' The name is matched case-insensitively under Option Compare Text. The result is Nothing
        ' when no setting has the typed name, and both callers check for that.
        Return TemplateSettingMagV2.Settings.FirstOrDefault(Function(s) s.Name = name)
    End Function

    Private Sub 载入配置ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 载入配置ToolStripMenuItem.Click
        Dim setting = ChooseSetting(载入配置ToolStripMenuItem.Text)
        If setting IsNot Nothing Then LoadSetting(setting)
    End Sub

    ''' <summary>Managing the saved settings: the one named is deleted.</summary>
    Private Sub 管理配置ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 管理配置ToolStripMenuItem.Click, btnMagSetting.Click
        Dim setting = ChooseSetting(管理配置ToolStripMenuItem.Text)
        If setting Is Nothing Then Exit Sub
        ' The removal is kept only because SaveSettings writes the list back right after it.
        TemplateSettingMagV2.Settings.Remove(setting)
        TemplateSettingMagV2.SaveSettings()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        保存配置ToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub

    Private Sub CheckBoxAutoNum_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxAutoNum.CheckedChanged
        Panel6.Enabled = CheckBoxAutoNum.Checked
    End Sub

    Private Sub ComboBoxGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxGroup.SelectedIndexChanged
        ' Grouping by key fields (index 1) needs the key names.
        Panel7.Visible = ComboBoxGroup.SelectedIndex = 1
    End Sub

    ''' <summary>The data sheet's header row gives the fields the template cells can take.</summary>
    Private Sub TbsData_SheetChanged(sender As Object, e As EventArgs) Handles TbsData.SheetChanged
        Dim ws As Excel.Worksheet = TbsData.GetSheet()
        If ws Is Nothing Then Exit Sub
        ' The field list is rebuilt with an empty entry first, so a template cell can have no
        ' field.
        Column5.Items.Clear()
        Column5.Items.Add("")
        For Each h In DataHeaders(ws)
            If h <> "" AndAlso Not Column5.Items.Contains(h) Then Column5.Items.Add(h)
        Next
        For Each row As DataGridViewRow In RowMergeView1.Rows
            ' Rows whose field is no longer a header are reset to the empty entry, which keeps
            ' every value inside the combo items.
            If Not Column5.Items.Contains(row.Cells(4).Value) Then row.Cells(4).Value = ""
        Next
    End Sub

    ''' <summary>Maps each template cell to the field named like the cell's own text.</summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        Dim sheet As Excel.Worksheet = TbsTemplate.GetSheet()
        If sheet Is Nothing Then Exit Sub
        For Each row As DataGridViewRow In RowMergeView1.Rows
            ' Cells(1, 1) takes the top-left cell of a multi-cell or merged address, and Text is
            ' that cell's displayed text.
            Dim txt As String = CStr(sheet.Range(CStr(row.Cells(0).Value)).Cells(1, 1).Text)
            If Column5.Items.Contains(txt) Then row.Cells(4).Value = txt
        Next
    End Sub

    Private Function DataHeaders(ws As Excel.Worksheet) As List(Of String)
        ' Headers come from the first row of the used range, which may not start at column A. A
        ' header's list position plus one is its column inside that same range.
        Dim used As Excel.Range = ws.UsedRange
        Dim result As New List(Of String)
        For c As Integer = 1 To used.Columns.Count
            ' Duplicate headers are kept, so IndexOf finds the first one.
            result.Add(CStr(used.Cells(1, c).Text).Trim())
        Next
        Return result
    End Function

    ''' <summary>
    ''' Fills the template from the data sheet: each record (a data row below the header) fills the
    ''' one-cell template cells of its own copy of the template; down/right cells take the records'
    ''' values one after another. Grouping by key puts the records with the same key values into one
    ''' copy. The copies go into this workbook or a new one.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim dataWs As Excel.Worksheet = TbsData.GetSheet()
        Dim tmplWs As Excel.Worksheet = TbsTemplate.GetSheet()
        If dataWs Is Nothing OrElse tmplWs Is Nothing Then
            CommHelper.MSGTT(Lan.GetText("targetnotfound"), MsgBoxStyle.OkOnly, Text)
            Exit Sub
        End If
        ' EndEdit commits a cell still being edited, so the fill reads its last value.
        RowMergeView1.EndEdit()
        Dim headers = DataHeaders(dataWs)
        Dim used As Excel.Range = dataWs.UsedRange
        ' Keys may be separated by ASCII or full-width commas. Empty pieces are dropped, so "a,,b"
        ' gives a and b.
        Dim keys As String() = tbKeys.Text.Split({","c, "，"c}, StringSplitOptions.RemoveEmptyEntries)
        ' Records grouped: one group a copy of the template.
        Dim groups As New List(Of KeyValuePair(Of String, List(Of Integer)))
        ' Row 1 of the used range is the header, so records start at row 2.
        For r As Integer = 2 To used.Rows.Count
            ' By default each record is its own group, keyed by its record number; row 2 gets "1".
            Dim key As String = (r - 1).ToString()
            If ComboBoxGroup.SelectedIndex = 1 AndAlso keys.Length > 0 Then
                ' The key is the record's values in the named key columns, joined with "-". For
                ' example, the values A and B give "A-B".
                key = String.Join("-", keys.Select(Function(k) CStr(used.Cells(r, headers.IndexOf(k.Trim()) + 1).Text)))
            End If
            ' Groups keep the order in which their keys first appear, and keys are compared
            ' case-insensitively.
            Dim g = groups.FindIndex(Function(p) p.Key = key)
            If g < 0 Then groups.Add(New KeyValuePair(Of String, List(Of Integer))(key, New List(Of Integer))) : g = groups.Count - 1
            groups(g).Value.Add(r)
        Next
        If groups.Count = 0 Then Exit Sub
        ' Save option 0 creates a new workbook; any other option puts the copies into the
        ' template's own workbook.
        Dim targetWb As Excel.Workbook = If(ComboBoxSave.SelectedIndex = 0, GLB.xlApp.Workbooks.Add(), CType(tmplWs.Parent, Excel.Workbook))
        Dim num As Integer = CInt(NumericUpDown1.Value)
        For Each grp In groups
            ' Each copy goes after the current last sheet, so the new sheet is found at
            ' after.Index + 1.
            Dim after As Excel.Worksheet = targetWb.Worksheets(targetWb.Worksheets.Count)
            tmplWs.Copy(After:=after)
            Dim ws As Excel.Worksheet = targetWb.Worksheets(after.Index + 1)
            ws.Name = WorkSheetHelper.GetNearlyValidWsName(targetWb, If(CheckBoxAutoNum.Checked, num.ToString(), grp.Key))
            ' The counter goes up for every copy, so auto numbers run from the start value without
            ' gaps.
            num += 1
            For Each row As DataGridViewRow In RowMergeView1.Rows
                ' A field that is empty or not a header gives IndexOf -1, so col is 0 and that
                ' template cell is skipped.
                Dim col As Integer = headers.IndexOf(CStr(row.Cells(4).Value)) + 1
                If col = 0 Then Continue For
                Dim cell As Excel.Range = ws.Range(CStr(row.Cells(0).Value)).Cells(1, 1)
                Dim down As Boolean = CBool(row.Cells(2).Value), right As Boolean = CBool(row.Cells(3).Value)
                ' A one-cell mapping writes only the group's first record. A down or right mapping
                ' writes one value per record; with 3 records and down, the offsets are rows 0, 1
                ' and 2.
                For i As Integer = 0 To If(down OrElse right, grp.Value.Count - 1, 0)
                    Dim v As Object = used.Cells(grp.Value(i), col).Value
                    Dim target As Excel.Range = cell.Offset(If(down, i, 0), If(right, i, 0))
                    ' Insert type 1 adds a leading apostrophe so that Excel keeps the value as
                    ' text.
                    If ComboBoxInsertType.SelectedIndex = 1 Then target.Value = "'" & CStr(v) Else target.Value = v
                    ' A hyperlink is added only when the value is the path of an existing file.
                    If CheckBoxIsLink.Checked AndAlso IO.File.Exists(CStr(v)) Then ws.Hyperlinks.Add(target, CStr(v))
                Next
            Next
        Next
        Close()
    End Sub

End Class
End Namespace
