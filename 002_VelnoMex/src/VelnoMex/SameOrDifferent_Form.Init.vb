Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Excel = Microsoft.Office.Interop.Excel

Namespace VelnoMex
' The form's layout (its designer file was not in the repo) and the handlers its controls had lost.
Partial Public Class SameOrDifferent_Form
    Inherits Component.MyForm

    ''' <summary>
    ''' Used as the title of the messages this file shows.
    ''' </summary>
    Private ReadOnly FWW_VelnoMex As String = "VelnoMex"

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>Plain layout of the form's controls: each tab and group box stacks its controls in a flow panel.</summary>
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextboxRngExist1 = New Component.Textbox_rng()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextboxRngExist2 = New Component.Textbox_rng()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdByRow = New System.Windows.Forms.RadioButton()
        Me.rdByCell = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.lbl_r2 = New System.Windows.Forms.Label()
        Me.lbl_r1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TbRngExact2 = New Component.Textbox_rng()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TbRngExact1 = New Component.Textbox_rng()
        Me.BtnClose1 = New System.Windows.Forms.Button()
        Me.lblColorExact = New System.Windows.Forms.Label()
        Me.BtnOK1 = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Lv1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblColorBgExist = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Lv3 = New System.Windows.Forms.ListView()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.BtnFieldClearTag = New System.Windows.Forms.Button()
        Me.lblColorField = New System.Windows.Forms.Label()
        Me.btnFieldTag = New System.Windows.Forms.Button()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TbRngFd2 = New VelnoMex.Component.Textbox_rng()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TbRngFd1 = New VelnoMex.Component.Textbox_rng()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.rdSame = New System.Windows.Forms.RadioButton()
        Me.BtnFieldReport = New System.Windows.Forms.Button()
        Me.rdOnly2 = New System.Windows.Forms.RadioButton()
        Me.rdOnly1 = New System.Windows.Forms.RadioButton()
        Me.rdDifferent = New System.Windows.Forms.RadioButton()
        Me.rdAllCol = New System.Windows.Forms.RadioButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.NB2 = New System.Windows.Forms.NumericUpDown()
        Me.rdTarCol = New System.Windows.Forms.RadioButton()
        Me.Label17 = New Label()
        Me.NB1 = New NumericUpDown()
        Me.PanelBtn3 = New Panel()
        Me.PanelBtn2 = New Panel()
        Me.PanelBtn1 = New Panel()
        Me.Label13 = New Label()
        Me.GroupBox1.Text = "GroupBox1"
        Me.GroupBox1.AutoSize = True
        Me.Label2.Text = "Label2"
        Me.Label2.AutoSize = True
        Me.TextboxRngExist1.Width = 220
        Me.Label1.Text = "Label1"
        Me.Label1.AutoSize = True
        Me.TextboxRngExist2.Width = 220
        Me.GroupBox2.Text = "GroupBox2"
        Me.GroupBox2.AutoSize = True
        Me.rdByRow.Text = "按行"
        Me.rdByRow.AutoSize = True
        Me.rdByCell.Text = "按单元格"
        Me.rdByCell.AutoSize = True
        Me.GroupBox3.Text = "GroupBox3"
        Me.GroupBox3.AutoSize = True
        Me.Button7.Text = "Button7"
        Me.Button7.AutoSize = True
        Me.Button8.Text = "关闭"
        Me.Button8.AutoSize = True
        Me.LinkLabel2.Text = "LinkLabel2"
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel1.Text = "LinkLabel1"
        Me.LinkLabel1.AutoSize = True
        Me.ListBox3.Size = New Size(140, 120)
        Me.ListBox2.Size = New Size(140, 120)
        Me.ListBox1.Size = New Size(140, 120)
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox1.AutoSize = True
        Me.lbl_r2.Text = "lbl_r2"
        Me.lbl_r2.AutoSize = True
        Me.lbl_r1.Text = "lbl_r1"
        Me.lbl_r1.AutoSize = True
        Me.Label3.Text = "Label3"
        Me.Label3.AutoSize = True
        Me.LinkLabel4.Text = "LinkLabel4"
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel3.Text = "LinkLabel3"
        Me.LinkLabel3.AutoSize = True
        Me.Button4.Text = "Button4"
        Me.Button4.AutoSize = True
        Me.Button3.Text = "Button3"
        Me.Button3.AutoSize = True
        Me.Button2.Text = "Button2"
        Me.Button2.AutoSize = True
        Me.Button1.Text = "比较"
        Me.Button1.AutoSize = True
        Me.Label5.Text = "Label5"
        Me.Label5.AutoSize = True
        Me.Label4.Text = "Label4"
        Me.Label4.AutoSize = True
        Me.Label6.Text = "Label6"
        Me.Label6.AutoSize = True
        Me.TabPage1.Text = "单元格比较"
        Me.TabPage2.Text = "存在比较"
        Me.TabPage3.Text = "按字段比较"
        Me.GroupBox5.Text = "GroupBox5"
        Me.GroupBox5.AutoSize = True
        Me.Label8.Text = "Label8"
        Me.Label8.AutoSize = True
        Me.TbRngExact2.Width = 220
        Me.Label7.Text = "Label7"
        Me.Label7.AutoSize = True
        Me.TbRngExact1.Width = 220
        Me.BtnClose1.Text = "关闭"
        Me.BtnClose1.AutoSize = True
        Me.lblColorExact.Text = "   "
        Me.lblColorExact.AutoSize = True
        Me.BtnOK1.Text = "比较"
        Me.BtnOK1.AutoSize = True
        Me.GroupBox7.Text = "GroupBox7"
        Me.GroupBox7.AutoSize = True
        Me.Label11.Text = "Label11"
        Me.Label11.AutoSize = True
        Me.GroupBox4.Text = "GroupBox4"
        Me.GroupBox4.AutoSize = True
        Me.GroupBox8.Text = "GroupBox8"
        Me.GroupBox8.AutoSize = True
        Me.Button6.Text = "Button6"
        Me.Button6.AutoSize = True
        Me.Button10.Text = "Button10"
        Me.Button10.AutoSize = True
        Me.Lv1.View = View.Details : Me.Lv1.FullRowSelect = True : Me.Lv1.Size = New Size(460, 160)
        Me.Label9.Text = "Label9"
        Me.Label9.AutoSize = True
        Me.Label10.Text = "Label10"
        Me.Label10.AutoSize = True
        Me.lblColorBgExist.Text = "   "
        Me.lblColorBgExist.AutoSize = True
        Me.Button5.Text = "Button5"
        Me.Button5.AutoSize = True
        Me.GroupBox6.Text = "GroupBox6"
        Me.GroupBox6.AutoSize = True
        Me.Label12.Text = "Label12"
        Me.Label12.AutoSize = True
        Me.Lv3.View = View.Details : Me.Lv3.FullRowSelect = True : Me.Lv3.Size = New Size(460, 160)
        Me.BtnFieldClearTag.Text = "清除标记"
        Me.BtnFieldClearTag.AutoSize = True
        Me.lblColorField.Text = "   "
        Me.lblColorField.AutoSize = True
        Me.btnFieldTag.Text = "标记"
        Me.btnFieldTag.AutoSize = True
        Me.GroupBox9.Text = "GroupBox9"
        Me.GroupBox9.AutoSize = True
        Me.Label14.Text = "Label14"
        Me.Label14.AutoSize = True
        Me.TbRngFd2.Width = 220
        Me.Label15.Text = "Label15"
        Me.Label15.AutoSize = True
        Me.TbRngFd1.Width = 220
        Me.Button13.Text = "比较"
        Me.Button13.AutoSize = True
        Me.Button14.Text = "关闭"
        Me.Button14.AutoSize = True
        Me.GroupBox10.Text = "GroupBox10"
        Me.GroupBox10.AutoSize = True
        Me.Label16.Text = "Label16"
        Me.Label16.AutoSize = True
        Me.rdSame.Text = "相同"
        Me.rdSame.AutoSize = True
        Me.BtnFieldReport.Text = "输出"
        Me.BtnFieldReport.AutoSize = True
        Me.rdOnly2.Text = "仅在右"
        Me.rdOnly2.AutoSize = True
        Me.rdOnly1.Text = "仅在左"
        Me.rdOnly1.AutoSize = True
        Me.rdDifferent.Text = "不同"
        Me.rdDifferent.AutoSize = True
        Me.rdAllCol.Text = "所有列"
        Me.rdAllCol.AutoSize = True
        Me.Label18.Text = "Label18"
        Me.Label18.AutoSize = True
        Me.rdTarCol.Text = "指定列"
        Me.rdTarCol.AutoSize = True
        Me.Label17.Text = "Label17"
        Me.Label17.AutoSize = True
        Me.Label13.Text = "Label13"
        Me.Label13.AutoSize = True
        Flow(Me, Me.TabControl1, Me.GroupBox4)
        Me.TabControl1.Controls.AddRange(New Control() {Me.TabPage1, Me.TabPage2, Me.TabPage3})
        Flow(Me.TabPage1, Me.GroupBox5, Me.GroupBox7, Me.GroupBox8, Me.Lv1, Me.BtnClose1)
        Flow(Me.GroupBox5, Me.Label7, Me.TbRngExact1, Me.Label8, Me.TbRngExact2)
        Flow(Me.GroupBox7, Me.Label11, Me.BtnOK1)
        Flow(Me.GroupBox8, Me.PanelBtn1)
        Flow(Me.PanelBtn1, Me.lblColorExact, Me.Button10, Me.Button5, Me.Button6)
        Me.Lv1.Columns.AddRange(New ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Flow(Me.TabPage2, Me.GroupBox1, Me.GroupBox2, Me.GroupBox3, Me.Panel1)
        Flow(Me.GroupBox1, Me.Label2, Me.TextboxRngExist1, Me.Label1, Me.TextboxRngExist2)
        Flow(Me.GroupBox2, Me.rdByCell, Me.rdByRow, Me.CheckBox1)
        Flow(Me.GroupBox3, Me.Button1, Me.Button7, Me.Button8)
        Flow(Me.Panel1, Me.Label3, Me.lbl_r1, Me.ListBox1, Me.LinkLabel1, Me.Label4, Me.lbl_r2, Me.ListBox2, Me.LinkLabel2, Me.Label5, Me.ListBox3, Me.LinkLabel3, Me.LinkLabel4, Me.Label6, Me.PanelBtn2, Me.PanelBtn3)
        Flow(Me.PanelBtn2, Me.Label9, Me.lblColorBgExist, Me.Button2, Me.Button3)
        Flow(Me.PanelBtn3, Me.Label10, Me.Label13, Me.Button4)
        Flow(Me.TabPage3, Me.GroupBox9, Me.GroupBox10, Me.GroupBox6)
        Flow(Me.GroupBox9, Me.Label15, Me.TbRngFd1, Me.Label14, Me.TbRngFd2, Me.Label17, Me.NB1, Me.rdAllCol, Me.rdTarCol, Me.Label18, Me.NB2, Me.Button13, Me.Button14)
        Flow(Me.GroupBox10, Me.Label16, Me.rdSame, Me.rdDifferent, Me.rdOnly1, Me.rdOnly2)
        Flow(Me.GroupBox6, Me.Label12, Me.Lv3, Me.lblColorField, Me.btnFieldTag, Me.BtnFieldClearTag, Me.BtnFieldReport)
        Me.Lv3.Columns.AddRange(New ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8})
        Flow(Me.GroupBox4, Me.PictureBox1)
        Me.Text = "相同与不同" : Me.ClientSize = New Size(520, 560)
        Me.lblColorExact.BackColor = Color.Red : Me.lblColorBgExist.BackColor = Color.Yellow : Me.lblColorField.BackColor = Color.Yellow
        Me.NB1.Minimum = 1 : Me.NB2.Minimum = 1 : Me.rdAllCol.Checked = True : Me.rdSame.Checked = True : Me.rdByCell.Checked = True
        Me.TabControl1.Size = New Size(500, 470)
    End Sub

    ''' <summary>
    ''' Each call puts the given controls, in the order passed, into a new FlowLayoutPanel docked to
    ''' fill the host, so a host gets one panel per call.
    ''' </summary>
    Private Shared Sub Flow(host As Control, ParamArray items() As Control)
        ' Tab pages scroll when their content overflows; group boxes and panels grow through
        ' AutoSize instead.
        Dim p As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoSize = True, .AutoScroll = TypeOf host Is TabPage}
        p.Controls.AddRange(items)
        host.Controls.Add(p)
    End Sub

    Private Sub _LoadShowIcon()
        Me.ShowIcon = True
    End Sub

    ''' <summary>
    ''' Enter runs BtnOK1 and Esc runs BtnClose1 for the whole form, whichever tab is showing.
    ''' </summary>
    Private Sub _LoadChangeSelectOkCancel()
        Me.AcceptButton = Me.BtnOK1
        Me.CancelButton = Me.BtnClose1
    End Sub

    Private Sub InitShowDefaultTabPage()
        Me.TabControl1.SelectedIndex = 0
        Me._SendPictureToBox()
    End Sub

    ''' <summary>Colours the font of the listed cells (addresses on sheet ws).</summary>
    Private Sub _FontColorTextRange1(addrs As List(Of String), ws As Excel.Worksheet, oleColor As Integer)
        ' A bad address fails only its own line and the loop moves on to the next one.
        On Error Resume Next
        For Each addr In addrs
            ' Addresses are resolved on ws, so they must belong to that sheet.
            ws.Range(addr).Font.Color = oleColor
        Next
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' Each line fails on its own, so an empty first range box still lets the second line reset
        ' its font colour.
        On Error Resume Next
        Me.TbRngExact1.GetRange.Font.ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
        Me.TbRngExact2.GetRange.Font.ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
    End Sub

#Region "存在比较"
    ' Cells (or rows) of each range by their text; Button1 fills them.
    Private exist1 As New List(Of KeyValuePair(Of String, String))
    ''' <summary>
    ''' Key is the cell or row text and Value its address; Button1 fills both lists and the marking
    ''' buttons read them.
    ''' </summary>
    Private exist2 As New List(Of KeyValuePair(Of String, String))

    ''' <summary>Each cell (by cell) or each row (by row, cells joined) of the range with its address.</summary>
    Private Function ReadExist(rng As Excel.Range) As List(Of KeyValuePair(Of String, String))
        Dim lst As New List(Of KeyValuePair(Of String, String))
        ' Nothing comes in when Intersect finds no used cells, and then the list is empty.
        If rng Is Nothing Then Return lst
        Dim uu As New Component.UnUseExcelDatar
        uu.ReadRange(rng)
        For i = 1 To uu.rows
            If rdByRow.Checked Then
                Dim parts As New List(Of String)
                For j = 1 To uu.cols : parts.Add(CStr(uu.data(i, j))) : Next
                ' Row mode joins every cell with a tab, blanks included, e.g. "a", "", "b" gives
                ' "a<Tab><Tab>b", and stores the address of that row of the range, such as A3:C3.
                lst.Add(New KeyValuePair(Of String, String)(String.Join(vbTab, parts), rng.Rows(i).Address(False, False)))
            Else
                For j = 1 To uu.cols
                    Dim v = CStr(uu.data(i, j))
                    ' Cell mode leaves out empty cells.
                    If v <> "" Then lst.Add(New KeyValuePair(Of String, String)(v, rng.Cells(i, j).Address(False, False)))
                Next
            End If
        Next
        Return lst
    End Function

    Private Shared Function Keys(lst As List(Of KeyValuePair(Of String, String))) As HashSet(Of String)
        ' Keys compare without regard to case, so "Abc" and "abc" are one key, and repeated texts
        ' collapse into one entry.
        Return New HashSet(Of String)(lst.Select(Function(p) p.Key), StringComparer.OrdinalIgnoreCase)
    End Function

    ''' <summary>Compares the two ranges: only in 1 (ListBox1), only in 2 (ListBox2), in both (ListBox3).</summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim rng1 = Me.TextboxRngExist1.GetRange
        Dim rng2 = Me.TextboxRngExist2.GetRange
        If rng1 Is Nothing Or rng2 Is Nothing Then
            CommHelper.MSGTT(ResText.CommSelectRange, vbInformation, FWW_VelnoMex)
            Exit Sub
        End If
        ' Only the used part of each range is read, so whole-column selections stay small.
        exist1 = ReadExist(xlApp.Intersect(rng1, rng1.Worksheet.UsedRange))
        exist2 = ReadExist(xlApp.Intersect(rng2, rng2.Worksheet.UsedRange))
        Dim k1 = Keys(exist1), k2 = Keys(exist2)
        ListBox1.Items.Clear() : ListBox2.Items.Clear() : ListBox3.Items.Clear()
        ' Set difference and intersection of the two key sets: only in 1, only in 2, then in both.
        ListBox1.Items.AddRange(k1.Where(Function(k) Not k2.Contains(k)).ToArray())
        ListBox2.Items.AddRange(k2.Where(Function(k) Not k1.Contains(k)).ToArray())
        ListBox3.Items.AddRange(k1.Where(Function(k) k2.Contains(k)).ToArray())
        lbl_r1.Text = ListBox1.Items.Count.ToString()
        lbl_r2.Text = ListBox2.Items.Count.ToString()
        ' Marking is enabled only after a comparison; TextboxRngExist_RangeChanged disables it
        ' again, so the marks always come from lists read from the current ranges.
        PanelBtn2.Enabled = True
        PanelBtn3.Enabled = True
    End Sub

    ''' <summary>Fills, with the chosen colour, the cells of the list whose text is (inOther) or is not in the other list.</summary>
    Private Sub MarkExist(lst As List(Of KeyValuePair(Of String, String)), other As List(Of KeyValuePair(Of String, String)), inOther As Boolean, rng As Excel.Range)
        On Error Resume Next
        If rng Is Nothing Then Exit Sub
        ' A cell is painted when its key's presence in the other list equals inOther; e.g. inOther
        ' False on exist1 paints the cells found only in range 1.
        Dim ko = Keys(other)
        Dim clr = ColorTranslator.ToOle(Me.lblColorBgExist.BackColor)
        For Each p In lst
            ' The address is resolved on rng's sheet, so rng must be the range the list was read
            ' from.
            If ko.Contains(p.Key) = inOther Then rng.Worksheet.Range(p.Value).Interior.Color = clr
        Next
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        MarkExist(exist1, exist2, True, Me.TextboxRngExist1.GetRange)
        ' Button2 paints the shared texts in both ranges; Button3 and Button4 paint those found
        ' only in range 1 or only in range 2.
        MarkExist(exist2, exist1, True, Me.TextboxRngExist2.GetRange)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        MarkExist(exist1, exist2, False, Me.TextboxRngExist1.GetRange)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        MarkExist(exist2, exist1, False, Me.TextboxRngExist2.GetRange)
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        On Error Resume Next
        ' This clears the fill pattern of the whole ranges, not only the cells marked earlier.
        Me.TextboxRngExist1.GetRange.Interior.Pattern = Excel.XlPattern.xlPatternNone
        Me.TextboxRngExist2.GetRange.Interior.Pattern = Excel.XlPattern.xlPatternNone
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click, Button14.Click
        MyBase.Close()
    End Sub

    ''' <summary>
    ''' Any change to either range clears the old results and disables marking until Button1 runs
    ''' again.
    ''' </summary>
    Private Sub TextboxRngExist_RangeChanged(sender As Object, e As EventArgs) Handles TextboxRngExist1.RangeChanged, TextboxRngExist2.RangeChanged
        ListBox1.Items.Clear() : ListBox2.Items.Clear() : ListBox3.Items.Clear()
        PanelBtn2.Enabled = False
        PanelBtn3.Enabled = False
    End Sub

    ''' <summary>Copies a result list to the clipboard, one entry a line.</summary>
    Private Sub LinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked, LinkLabel2.LinkClicked, LinkLabel3.LinkClicked
        Dim lb = If(sender Is LinkLabel1, ListBox1, If(sender Is LinkLabel2, ListBox2, ListBox3))
        If lb.Items.Count > 0 Then Clipboard.SetText(String.Join(vbCrLf, lb.Items.Cast(Of Object)))
    End Sub

    ''' <summary>Swaps the two ranges.</summary>
    Private Sub LinkLabel4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        ' Both ranges are read before either box is set, so the first assignment does not
        ' overwrite the value the second one needs.
        Dim r1 = Me.TextboxRngExist1.GetRange, r2 = Me.TextboxRngExist2.GetRange
        If r2 IsNot Nothing Then Me.TextboxRngExist1.SetRange(r2)
        If r1 IsNot Nothing Then Me.TextboxRngExist2.SetRange(r1)
    End Sub

    Private Sub lblColor_Click(sender As Object, e As EventArgs) Handles lblColorBgExist.Click, lblColorField.Click
        Dim cd = New ColorDialog()
        ' Cancelling keeps the old colour; the marking code reads the swatch's BackColor when it
        ' paints.
        If cd.ShowDialog() = DialogResult.OK Then CType(sender, Label).BackColor = cd.Color
    End Sub
#End Region

    ''' <summary>Compares the rows of the two ranges by their key column (NB1) on all columns or column NB2.</summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Dim rng = TbRngFd1.GetRange(), rng2 = TbRngFd2.GetRange()
        If rng Is Nothing Or rng2 Is Nothing Then
            CommHelper.MSGTT(ResText.CommSelectRange, vbInformation, FWW_VelnoMex)
            Exit Sub
        End If
        Dim cpCols As New List(Of Integer)
        If rdAllCol.Checked Then
            ' All columns up to the narrower range's width are compared, e.g. ranges 5 and 3
            ' columns wide give columns 1, 2 and 3.
            For c = 1 To Math.Min(rng.Columns.Count, rng2.Columns.Count) : cpCols.Add(c) : Next
        Else
            cpCols.Add(CInt(NB2.Value))
        End If
        Dim cp As New RowComparer
        ' NB1 is the key column; ReadRanges runs before CompareRows, and the six result lists are
        ' read only after both.
        cp.ReadRanges(rng, rng2, CInt(NB1.Value), cpCols)
        cp.CompareRows()
        ' Each comparison builds a new result, so later marking and reports use only the latest
        ' run.
        compareResult = New FieldCompareResult
        Dim fill = Sub(src As List(Of ComparedRow), dst As List(Of FieldItem))
                       For Each r In src
                           ' The row key becomes Position, so the list and the report show key,
                           ' separator, content.
                           dst.Add(New FieldItem With {.Address = r.Address, .Position = r.Key, .Content = r.Content})
                       Next
                   End Sub
        fill(cp.OnlyLeft, compareResult.OnlyLeft)
        fill(cp.OnlyRight, compareResult.OnlyRight)
        fill(cp.SameLeft, compareResult.SameLeft)
        fill(cp.SameRight, compareResult.SameRight)
        fill(cp.DiffLeft, compareResult.DiffLeft)
        fill(cp.DiffRight, compareResult.DiffRight)
        ' Refreshes the button text and list for the mode already chosen, without waiting for a
        ' radio change.
        SetBtnTagText()
        LoadFieldInfo()
    End Sub

    ''' <summary>One row of a compared range: key cell, joined compared cells, row address.</summary>
    Private Class ComparedRow
        Public Key As String
        Public Content As String
        Public Address As String
    End Class

    Partial Private Class RowComparer
        ''' <summary>
        ''' All eight lists exist from the start, so a run with no rows still gives empty lists to
        ''' copy.
        ''' </summary>
        Public Sub New()
            OnlyLeft = New List(Of ComparedRow) : OnlyRight = New List(Of ComparedRow)
            SameLeft = New List(Of ComparedRow) : SameRight = New List(Of ComparedRow)
            DiffLeft = New List(Of ComparedRow) : DiffRight = New List(Of ComparedRow)
            leftRows = New List(Of ComparedRow) : rightRows = New List(Of ComparedRow)
        End Sub
    End Class

End Class
End Namespace

Namespace VelnoMex
    Partial Public Class DataTableEx
        ''' <summary>Sets the value at row, col (0-based), adding rows and widening the row as needed.</summary>
        Public Sub SetValue(row As Integer, col As Integer, value As Object)
            ' Missing rows are added as one-slot arrays; e.g. SetValue(3, 5) on an empty table
            ' adds rows 0 to 3, then widens row 3 to six slots.
            While Data.Count <= row : Data.Add(New Object(0) {}) : End While
            Dim r = Data(row)
            ' ReDim Preserve makes a new array, so it is stored back into Data for the change to
            ' stick.
            If r.Length <= col Then ReDim Preserve r(col) : Data(row) = r
            r(col) = value
        End Sub

        ''' <summary>Writes the table with its top-left at the cell (as wide as its widest row).</summary>
        Public Sub WriteToRange(cell As Microsoft.Office.Interop.Excel.Range, numberFormat As String)
            ' Width is the widest row and at least 1; the report's rows are 10 wide.
            Dim w = Math.Max(1, Data.Max(Function(r) r.Length))
            Dim v(Rows - 1, w - 1) As Object
            For r = 0 To Rows - 1
                ' Slots past a shorter row's end stay Nothing and are written as empty cells.
                For c = 0 To Data(r).Length - 1 : v(r, c) = Data(r)(c) : Next
            Next
            Dim rng = cell.Resize(Rows, w)
            ' An empty format string, as the report passes, leaves the cells' format as it is.
            If numberFormat <> "" Then rng.NumberFormat = numberFormat
            ' The whole block is written in one assignment.
            rng.Value = v
        End Sub
    End Class
End Namespace
