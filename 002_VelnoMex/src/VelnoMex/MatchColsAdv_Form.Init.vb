Imports VelnoMex.Component
Imports Newtonsoft.Json
Imports Excel = Microsoft.Office.Interop.Excel

Namespace VelnoMex
' MatchColsAdv_Form's pieces that were not in the repo: its texts and separators, the Load steps, the
' column lister of the sheet boxes, and its column-pair settings dialog (MatchSet_Form).
Partial Public Class MatchColsAdv_Form
    Inherits Component.MyForm

    ''' <summary>
    ''' Joined onto a log entry between its parts.
    ''' </summary>
    Private Const LogSeparator As String = ": "
    Private Const RangeSeparator As String = ":"
    Private Const TextNumberFormat As String = "@"
    Private Const JoinSeparator As String = ","
    Private Const ArrayMsgSeparator As String = "msg"
    Private Const CountMsgSeparator As String = "n1,n2"
    Private Const ErrorMsg As String = "Error msg"
    ''' <summary>
    ''' Same closing bracket that UpdateCheckListBox puts after each column letter and that
    ''' ResString returns for cell257. The run code reads a column name from the second character up
    ''' to this mark.
    ''' </summary>
    Private Const COL_INDEX_SEP As String = "]"
    ''' <summary>
    ''' These read the Info texts once, when the form instance is built. They are the same texts
    ''' ResString returns for word038, word036, word039, cell311 and cell312.
    ''' </summary>
    Private ReadOnly RES_MODI_COMPLETE As String = Info.RegexPro.JingQueReg
    Private ReadOnly RES_MODI_MOHU As String = Info.RegexPro.MoHuFirReg
    Private ReadOnly RES_MODI_MOHUSHORT As String = Info.RegexPro.MoHuSecReg
    Private ReadOnly RES_MODI_CONTAIN As String = Info.RegexPro.HangHuaReg
    Private ReadOnly RES_MODI_SINGLEBOOK As String = Info.Cor_One
    Private ReadOnly RES_MODI_MULTISHEETS As String = Info.Cor_Much

    ''' <summary>
    ''' Returns the caption as it is when read, so it follows any later change to Text.
    ''' </summary>
    Private ReadOnly Property MsgTitle As String
        Get
            Return Text
        End Get
    End Property

    Private ReadOnly Property BackupCaption As String
        Get
            Return Text
        End Get
    End Property

    ''' <summary>The first tab's compare modes and multi-result directions, as ComboBoxInit sets the other tabs'.</summary>
    Private Sub RefreshMode1()
        ' Clearing first stops repeated calls from adding duplicate entries. Setting index 0
        ' raises SelectedIndexChanged, which runs ScreenFresh and fills lblModeTip.
        cmbMode.Items.Clear()
        cmbMode.Items.AddRange({Info.RegexPro.JingQueReg, Info.RegexPro.MoHuFirReg, Info.RegexPro.MoHuSecItem, Info.RegexPro.HangHuaReg})
        cmbMode.SelectedIndex = 0
        cmbMulDir.Items.Clear()
        ' Same order as ComboBoxInit. For cmbMulDir1, CheckCols_WriteResult reads index 0 as place
        ' to the right, 1 as place below and 2 as the combined grid.
        cmbMulDir.Items.AddRange({Info.RegexPro.MulDirRow, Info.RegexPro.MulDirCol, Info.RegexPro.MulDirCell})
        cmbMulDir.SelectedIndex = 0
    End Sub

    Private Sub RefreshCurSheets()
        ' Both sheet boxes restart from the active sheet. Each SingleMatch call then clears
        ' sSetCor_One and lstSelSrc_One, so a refresh drops any saved single-match pairs.
        Dim ws As Excel.Worksheet = GLB.xlApp.ActiveSheet
        txtCurSheets.Init(ws)
        txtSrcSheets.Init(ws)
        ' The source list uses nbDataSrc1 for its header row, and the target list uses nbCurWs1.
        SingleMatch(txtSrcSheets, ckLstSrc1, nbDataSrc1.Value)
        SingleMatch(txtCurSheets, ckLstCur1, nbCurWs1.Value)
        InitSourceLstBox()
        InitTargetLstBox()
    End Sub

    Private Sub RefreshBatchSheets()
        ' Both batch lists come from the same sheet box and differ only in their header row. Each
        ' BatchMatch call clears the batch settings.
        txtBatchSheets.Init(GLB.xlApp.ActiveSheet)
        BatchMatch(txtBatchSheets, ckLstBatchSrc, nbDataSrc2.Value)
        BatchMatch(txtBatchSheets, ckLstBatchCur, nbCurWs2.Value)
    End Sub

    Private Sub RefreshMulResult2()
        ' The handlers are called directly with no sender. This reapplies cmbMulDir visibility and
        ' the NewLine caption to match the current check states.
        ckMulRlt1_CheckedChanged(Nothing, EventArgs.Empty)
        ckMulRlt2_CheckedChanged(Nothing, EventArgs.Empty)
    End Sub

    Private Sub RefreshResultLink()
        ' Each handler unchecks its multi-result box only while its link box is checked.
        ckResultLink1_CheckedChanged(Nothing, EventArgs.Empty)
        ckResultLink2_CheckedChanged(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>Lists the used columns of the chosen sheets as "[letter]header" (header from row num of the
    ''' used range; no header when num is 0), each column once.</summary>
    Private Sub UpdateCheckListBox(cBox As TextBox_Sheets, lst As CheckedListBox, num As Integer)
        ' The list is cleared before the Nothing check, so it stays empty when no sheet is chosen.
        lst.Items.Clear()
        If cBox.GetSelectedAllWorkSheets() Is Nothing Then Exit Sub
        For Each ws As Excel.Worksheet In cBox.GetSelectedAllWorkSheets()
            Dim used = ws.UsedRange
            ' c counts from the used range's first column, which need not be column A.
            For c = 1 To used.Columns.Count
                ' Rows are relative to the used range. Math.Max keeps row 1 when num is 0, so the
                ' cell still gives a column letter. For example, a used range starting at sheet
                ' row 3 with num 2 reads sheet row 4.
                Dim cell As Excel.Range = used.Cells(Math.Max(num, 1), c)
                ' An empty header cell gives an item such as "[B]".
                Dim item = "[" & RangeHelper.GetColName(cell) & "]" & If(num > 0, CStr(If(cell.Value, "")), "")
                ' Only identical texts merge. A column B titled "Name" on one sheet and "Qty" on
                ' another gives two items, "[B]Name" and "[B]Qty".
                If Not lst.Items.Contains(item) Then lst.Items.Add(item)
            Next
        Next
    End Sub
End Class

''' <summary>MatchColsAdv's run numbers (backup ids) and its texts by key; a key with no text reads as itself.</summary>
Friend Module AutoIncreaseModule
    ''' <summary>
    ''' Shared for as long as the module lives. The first GetNo call returns "1".
    ''' </summary>
    Private No As Integer

    Friend Function GetNo() As String
        No += 1
        Return No.ToString()
    End Function

    Friend Function ResString(key As String) As String
        ' cell255 and cell256 equal the kind texts btnPair_Click stores in column 0, so the run
        ' code's comparisons match saved entries. cell258 is the comma used to join column names.
        Select Case key
            Case "cell255" : Return EnumModeCate.Search
            Case "cell256" : Return EnumModeCate.Replace
            Case "cell257" : Return "]"
            Case "cell258" : Return ","
            Case "cell311" : Return Info.Cor_One
            Case "cell312" : Return Info.Cor_Much
            Case "word036" : Return Info.RegexPro.MoHuFirReg
            Case "word037" : Return Info.RegexPro.MoHuSecReg
            Case "word038" : Return Info.RegexPro.JingQueReg
            Case "word039" : Return Info.RegexPro.HangHuaReg
        End Select
        ' Every other key goes to Lookup.
        Return Lookup(key)
    End Function
End Module

''' <summary>MatchColsAdv's column pairs: source and target columns, by column letter (first tab, Cor_One) or
''' by header name (second tab, Cor_Much); each pair is a key (Search) or columns to fill (Replace). An entry
''' is {kind, JSON list of source columns, JSON list of target columns}.</summary>
Public Class MatchSet_Form
    Inherits Component.MyForm
    Friend WithEvents TabControl1 As New TabControl With {.Name = "TabControl1", .Dock = DockStyle.Fill}
    Friend WithEvents RadioButton1 As New RadioButton With {.Name = "RadioButton1", .Text = Info.Cor_Much, .Dock = DockStyle.Top}
    ''' <summary>
    ''' Starts checked, so SetCor is Cor_One until the user picks otherwise.
    ''' </summary>
    Friend WithEvents RadioButton2 As New RadioButton With {.Name = "RadioButton2", .Text = Info.Cor_One, .Dock = DockStyle.Top, .Checked = True}
    Friend WithEvents CheckedListSrc1, CheckedListCur1, CheckedListSrc2, CheckedListCur2 As CheckedListBox
    Private ReadOnly dgvPre1, dgvPre2 As DataGridView
    Friend WithEvents btnSearch As New Button With {.Name = "btnSearch", .Text = EnumModeCate.Search, .Dock = DockStyle.Bottom}
    Friend WithEvents btnReplace As New Button With {.Name = "btnReplace", .Text = EnumModeCate.Replace, .Dock = DockStyle.Bottom}
    Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Text = "OK", .Dock = DockStyle.Bottom}

    Public Sub New()
        Name = "MatchSet_Form"
        ClientSize = New Drawing.Size(520, 460)
        StartPosition = FormStartPosition.CenterParent
        ' Tab 0 is built for Cor_One with the suffix "1", and tab 1 for Cor_Much with the suffix
        ' "2".
        For Each t In {Info.Cor_One, Info.Cor_Much}
            Dim n = If(t = Info.Cor_One, "1", "2")
            Dim src As New CheckedListBox With {.Name = "CheckedListSrc" & n, .Dock = DockStyle.Left, .Width = 250, .CheckOnClick = True}
            Dim cur As New CheckedListBox With {.Name = "CheckedListCur" & n, .Dock = DockStyle.Fill, .CheckOnClick = True}
            ' The three columns hold kind, source JSON and target JSON. With AllowUserToAddRows
            ' off, Rows holds only real pairs, and GetPairs reads every row.
            Dim dgv As New DataGridView With {.Name = "dgvPre" & n, .Dock = DockStyle.Bottom, .Height = 150, .AllowUserToAddRows = False, .RowHeadersVisible = False, .ColumnCount = 3}
            Dim pg As New TabPage(t) With {.Name = "TabPage" & n}
            ' Docking is laid out from the last control added to the first. The grid takes the
            ' bottom, then the source list takes the left, and the target list fills what remains.
            pg.Controls.AddRange({cur, src, dgv})
            TabControl1.TabPages.Add(pg)
            If t = Info.Cor_One Then CheckedListSrc1 = src : CheckedListCur1 = cur : dgvPre1 = dgv Else CheckedListSrc2 = src : CheckedListCur2 = cur : dgvPre2 = dgv
        Next
        ' TabControl1 is added first, so it fills the space left after the radios at the top and
        ' the buttons at the bottom.
        Controls.AddRange({TabControl1, RadioButton1, RadioButton2, btnSearch, btnReplace, btnOK})
    End Sub

    Public ReadOnly Property SetCor As String
        Get
            ' The result follows the radio buttons, not the selected tab.
            Return If(RadioButton1.Checked, Info.Cor_Much, Info.Cor_One)
        End Get
    End Property

    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged
        TabControl1.SelectedIndex = If(RadioButton1.Checked, 1, 0)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Setting Checked raises RadioButton_CheckedChanged, which sets the same index again, so
        ' the two handlers settle. When RadioButton1 is hidden, changing tabs leaves SetCor at
        ' Cor_One.
        If RadioButton1.Visible Then RadioButton1.Checked = TabControl1.SelectedIndex = 1 : RadioButton2.Checked = Not RadioButton1.Checked
    End Sub

    ''' <summary>Adds the checked source and target columns of the open tab as one pair and clears the checks.</summary>
    Private Sub btnPair_Click(sender As Object, e As EventArgs) Handles btnSearch.Click, btnReplace.Click
        ' The open tab, not the radios, decides which lists and grid are used.
        Dim one = TabControl1.SelectedIndex = 0
        Dim src = If(one, CheckedListSrc1, CheckedListSrc2), cur = If(one, CheckedListCur1, CheckedListCur2)
        If src.CheckedItems.Count = 0 OrElse cur.CheckedItems.Count = 0 Then Exit Sub
        Dim dgv = If(one, dgvPre1, dgvPre2)
        ' For example, checking "[A]Name" and "[C]Code" stores ["[A]Name","[C]Code"], which the
        ' run code turns into "A,C".
        dgv.Rows.Add(If(sender Is btnSearch, EnumModeCate.Search, EnumModeCate.Replace), JsonConvert.SerializeObject(src.CheckedItems.Cast(Of Object).Select(Function(o) o.ToString())),
                     JsonConvert.SerializeObject(cur.CheckedItems.Cast(Of Object).Select(Function(o) o.ToString())))
        For Each l In {src, cur}
            For i = 0 To l.Items.Count - 1 : l.SetItemChecked(i, False) : Next
        Next
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Setting DialogResult closes the modal dialog. Closing it any other way leaves the
        ' caller's saved pairs unchanged.
        DialogResult = DialogResult.OK
    End Sub

    Private Shared Sub SetPairs(dgv As DataGridView, lst As List(Of Object()))
        ' Each entry's elements fill the row's cells in order: kind, source JSON, target JSON.
        dgv.Rows.Clear()
        For Each p In lst : dgv.Rows.Add(p) : Next
    End Sub

    Private Shared Function GetPairs(dgv As DataGridView) As List(Of Object())
        ' Returns new arrays holding the cell values, in row order.
        Return dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) New Object() {r.Cells(0).Value, r.Cells(1).Value, r.Cells(2).Value}).ToList()
    End Function

    ''' <summary>
    ''' btnSet_Click calls this before ShowDialog to restore a saved list on the first tab.
    ''' </summary>
    Public Sub SetDgvPre1(lst As List(Of Object()))
        SetPairs(dgvPre1, lst)
    End Sub

    Public Sub SetDgvPre2(lst As List(Of Object()))
        SetPairs(dgvPre2, lst)
    End Sub

    ''' <summary>
    ''' Read after OK when SetCor is Cor_One.
    ''' </summary>
    Public Function GetDgcPre1() As List(Of Object())
        Return GetPairs(dgvPre1)
    End Function

    Public Function GetDgcPre2() As List(Of Object())
        Return GetPairs(dgvPre2)
    End Function
End Class
End Namespace
