Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Namespace VelnoMex
' The form's layout (its designer file was not in the repo), its sort model and the pieces its code calls.
Partial Public Class Multisort_Form
    Inherits Component.MyForm

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below attach handlers to these controls.
    ''' </summary>
    Friend WithEvents DGV1 As System.Windows.Forms.DataGridView
    Friend WithEvents Check_IsTitle As System.Windows.Forms.CheckBox
    Friend WithEvents Check_Case As System.Windows.Forms.CheckBox
    Friend WithEvents Check_blank As System.Windows.Forms.CheckBox
    Friend WithEvents cond_down As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Public Sub New()
        InitializeComponent()
        ' Layout must come first, because InitSortLists ends by reading the check boxes.
        InitSortLists()
    End Sub

    ''' <summary>Plain layout of the form's controls: each tab and group box stacks its controls in a flow panel.</summary>
    Private Sub InitializeComponent()
        Me.cond_up = New System.Windows.Forms.Button()
        Me.copy_cond = New System.Windows.Forms.Button()
        Me.del_cond = New System.Windows.Forms.Button()
        Me.Add_cond = New System.Windows.Forms.Button()
        Me.Check_Formula = New System.Windows.Forms.CheckBox()
        Me.PictureInfo1 = New Component.PictureInfo()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip()
        Me.cbBorder = New System.Windows.Forms.CheckBox()
        Me.cbHidden = New System.Windows.Forms.CheckBox()
        Me.DGV1 = New System.Windows.Forms.DataGridView()
        Me.Check_IsTitle = New System.Windows.Forms.CheckBox()
        Me.Check_Case = New System.Windows.Forms.CheckBox()
        Me.Check_blank = New System.Windows.Forms.CheckBox()
        Me.cond_down = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.cond_up.Text = "上移"
        Me.cond_up.AutoSize = True
        Me.copy_cond.Text = "复制条件"
        Me.copy_cond.AutoSize = True
        Me.del_cond.Text = "删除条件"
        Me.del_cond.AutoSize = True
        Me.Add_cond.Text = "添加条件"
        Me.Add_cond.AutoSize = True
        Me.Check_Formula.Text = "保留公式"
        Me.Check_Formula.AutoSize = True
        Me.cbBorder.Text = "添加边框"
        Me.cbBorder.AutoSize = True
        Me.cbHidden.Text = "包含隐藏行列"
        Me.cbHidden.AutoSize = True
        Me.Check_IsTitle.Text = "数据包含标题"
        Me.Check_IsTitle.AutoSize = True
        Me.Check_Case.Text = "区分大小写"
        Me.Check_Case.AutoSize = True
        Me.Check_blank.Text = "空白单元格在前"
        Me.Check_blank.AutoSize = True
        Me.cond_down.Text = "下移"
        Me.cond_down.AutoSize = True
        Me.Btn_OK.Text = "确定"
        Me.Btn_OK.AutoSize = True
        Me.Btn_Cancel.Text = "取消"
        Me.Btn_Cancel.AutoSize = True
        Flow(Me, Me.DGV1, Me.Add_cond, Me.del_cond, Me.copy_cond, Me.cond_up, Me.cond_down, Me.Check_IsTitle, Me.Check_Case, Me.Check_blank, Me.Check_Formula, Me.cbBorder, Me.cbHidden, Me.PictureInfo1, Me.Btn_OK, Me.Btn_Cancel)
        Me.Text = "多条件排序" : Me.ClientSize = New Size(420, 400)
        Me.DGV1.Size = New Size(400, 220) : Me.DGV1.AllowUserToAddRows = False : Me.DGV1.RowHeadersVisible = False
    End Sub

    ''' <summary>
    ''' Puts the given controls in one FlowLayoutPanel that fills the host, in argument order.
    ''' Scrolling is on only for a TabPage host, and the form passes itself.
    ''' </summary>
    Private Shared Sub Flow(host As Control, ParamArray items() As Control)
        Dim p As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoSize = True, .AutoScroll = TypeOf host Is TabPage}
        p.Controls.AddRange(items)
        host.Controls.Add(p)
    End Sub

    ''' <summary>The sort options and conditions of a run (one model: the check boxes set it, the sort reads it).</summary>
    Private Property SortOptions As SortModel
        Get
            ' Btn_OK_Click fills this model's SortConditions, and its Finally block sets a new
            ' instance through this setter.
            Return model
        End Get
        Set(value As SortModel)
            model = value
        End Set
    End Property

    ''' <summary>The range to sort: the selection the form was opened on.</summary>
    Private ReadOnly Property NeedRng As Microsoft.Office.Interop.Excel.Range
        Get
            ' Btn_OK_Click derives SortOptions.Rng from this range and drops its first row when
            ' IsIncludeTitle is set.
            Return rng1
        End Get
    End Property

    ' Column letters, column texts ("列A") and texts with the first row's value: the three key lists.
    Private ReadOnly Property ColLetters As String()
        Get
            ' Btn_OK_Click picks an entry here by where the grid's key text sits in the other two
            ' lists, so all three must keep the same column order.
            Return Header_Texts
        End Get
    End Property
    Private ReadOnly Property ColTexts As String()
        Get
            Return Header_Texts1
        End Get
    End Property
    Private ReadOnly Property ColTitleTexts As String()
        Get
            Return Header_Texts2
        End Get
    End Property

    Private Sub InitSortLists()
        order_column1 = New DataGridViewComboBoxColumn
        order_column2 = New DataGridViewComboBoxColumn
        order_column3 = New DataGridViewComboBoxColumn
        order_column4 = New DataGridViewComboBoxColumn
        ' Same order as MultiSortType, and element 0 is the way add_row gives a new row.
        ' Btn_OK_Click matches these texts by value, not by index.
        Header_Texts3 = {Days.按数字, Days.按文本, Days.姓氏拼音, Days.姓氏笔画, Days.按文本长度, Days.按月份, Days.按日期, Days.按绝对值,
                         Days.按奇偶, Days.按邮件助记符, Days.列中值出现的次数, Days.按周天, Days.按季度, Days.按合并单元格数, Days.按照文本数字}
        Header_Texts4 = {Days.升序, Days.降序}
        model = New SortModel
        ' The model is created first because the handler returns at once while it is Nothing. This
        ' call copies the boxes' initial state into it.
        Options_CheckedChanged(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>Adds a condition row: a copy of the current row (from copy_cond), else the next column, by number, ascending.</summary>
    Private Sub add_row(source As String)
        Dim cur = DGV1.CurrentRow
        ' Only the source text "add_row" copies the current row's key, way and order. Any other
        ' text, or no current row, falls through to a default row.
        If source = NameOf(add_row) AndAlso cur IsNot Nothing Then
            DGV1.Rows.Add(cur.Cells(0).Value, cur.Cells(1).Value, cur.Cells(2).Value)
            Exit Sub
        End If
        Dim keys = CType(DGV1.Columns(0), DataGridViewComboBoxColumn).Items
        If keys.Count = 0 Then Exit Sub
        ' The key index is the row count capped at the last item. With three keys, the first row
        ' gets key 0, and the third and every later row get key 2.
        DGV1.Rows.Add(keys(Math.Min(DGV1.Rows.Count, keys.Count - 1)), Header_Texts3(0), Header_Texts4(0))
    End Sub

    ''' <summary>The title text (" 列A value") of the item that begins with the column text.</summary>
    Private Function toTitle(colText As String, titles As String()) As String
        ' Returns Nothing when no title begins with the text.
        Return titles.FirstOrDefault(Function(t) t.StartsWith(colText))
    End Function

    ''' <summary>The column text ("列A") that the title text begins with.</summary>
    Private Function toIndex(title As String, cols As String()) As String
        ' A column text matches only when the title begins with Symbol.Space, then that text, then
        ' Symbol.SpaceAndQuotationMark. A Nothing title matches nothing.
        Return cols.FirstOrDefault(Function(c) title IsNot Nothing AndAlso title.StartsWith(VelnoMexConst.Symbol.Space & c & VelnoMexConst.Symbol.SpaceAndQuotationMark))
    End Function

    Private Sub Check_IsTitle_Changed(sender As Object, e As EventArgs) Handles Check_IsTitle.CheckedChanged
        Check_IsTitle_CheckedChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Btn_OK_Click runs the sort and closes the form when there are condition rows.
    ''' </summary>
    Private Sub Btn_OK_Click1(sender As Object, e As EventArgs) Handles Btn_OK.Click
        Btn_OK_Click(sender, e)
    End Sub

    Private Sub cond_down_Click1(sender As Object, e As EventArgs) Handles cond_down.Click
        cond_down_Click(sender, e)
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>The option boxes set the sort model's options.</summary>
    Private Sub Options_CheckedChanged(sender As Object, e As EventArgs) Handles Check_Formula.CheckedChanged, cbBorder.CheckedChanged, cbHidden.CheckedChanged, Check_Case.CheckedChanged, Check_blank.CheckedChanged
        ' Each of the five boxes rewrites all five options, so the model mirrors every box, not
        ' only the one clicked.
        If model Is Nothing Then Exit Sub
        model.IsSaveFormula = Check_Formula.Checked
        model.IsAddBorder = cbBorder.Checked
        model.IsHidden = cbHidden.Checked
        model.IsCaseSensitive = Check_Case.Checked
        model.IsEmptyCellTop = Check_blank.Checked
    End Sub

    Private Enum SortOrder
        Asc
        Desc
    End Enum

    ''' <summary>
    ''' Btn_OK_Click maps each way text to one member. A text it does not match leaves the default,
    ''' Num.
    ''' </summary>
    Private Enum MultiSortType
        Num
        Txt
        SurnamePY
        SurnameBH
        TxtLength
        Month
        Day
        Abs
        OddAndEven
        EmailName
        AppEarFre
        Week
        Quarterly
        CellNum
        TxtNum
    End Enum

    Private Class SortCondition
        ''' <summary>
        ''' A sheet column letter. It is matched against the per-column keys and turned back into a
        ''' number for the sort field.
        ''' </summary>
        Public ColName As String
        Public SorWay As MultiSortType
        Public Order As SortOrder
    End Class

    Private Class SortModel
        Public Rng As Microsoft.Office.Interop.Excel.Range
        Public SortConditions As New List(Of SortCondition)
        Public IsIncludeTitle As Boolean
        Public IsCaseSensitive As Boolean
        Public IsSaveFormula As Boolean
        Public IsEmptyCellTop As Boolean
        Public IsAddBorder As Boolean
        Public IsHidden As Boolean
    End Class

    ''' <summary>One cell of the sorted range: where it was, its value/formula/format, its rank and where it went.</summary>
    Private Class CellModel
        ''' <summary>
        ''' Cells of one merge area within a column share this value. Every other cell has its own.
        ''' </summary>
        Public Id As String
        Public BeforeCellAddress As String
        ''' <summary>
        ''' Stays empty until the cell is written back, which is how later steps tell placed cells
        ''' from unplaced ones.
        ''' </summary>
        Public AfterCellAddress As String
        Public AfterCellRow As Integer
        Public AfterCellCol As Integer
        Public SzValue As String
        Public SzFoumal As String
        Public CellFormat As Object
        Public IsMerged As Boolean
        Public MerageCount As Integer
        Public MerageAreaAddress As String
        ''' <summary>
        ''' Dense rank from 1 within its column. Equal keys share a rank.
        ''' </summary>
        Public SortNum As Integer
        Public CellNum As Double
        Public ReadOnly Property SzTxt As String
            Get
                ' Blanks read as empty text, so ordering by text or by ToUpper never meets
                ' Nothing.
                Return If(SzValue, "")
            End Get
        End Property
    End Class

    ''' <summary>Stroke counts of Chinese characters (through the stroke table stand-in).</summary>
    Private NotInheritable Class ChineseChar
        Public Shared Function GetStrokeNumber(c As Char) As Short
            Return CShort(HanziStroke.StrokeTable.GetStrokes(c))
        End Function
    End Class

    ''' <summary>The sort's texts: each is its name.</summary>
    Private NotInheritable Class Days
        ''' <summary>
        ''' Each value equals its name, so the grid texts match these constants in Btn_OK_Click's
        ''' Select Case. Several also serve as Waiter progress messages.
        ''' </summary>
        Public Const 一列列中取出数据写入缓存 As String = "一列列中取出数据写入缓存"
        Public Const 写入排序号 As String = "写入排序号"
        Public Const 列中值出现的次数 As String = "列中值出现的次数"
        Public Const 升序 As String = "升序"
        Public Const 降序 As String = "降序"
        Public Const 取消和合并 As String = "取消和合并"
        Public Const 合并序号 As String = "合并序号"
        Public Const 姓氏拼音 As String = "姓氏拼音"
        Public Const 姓氏笔画 As String = "姓氏笔画"
        Public Const 按合并单元格数 As String = "按合并单元格数"
        Public Const 按周天 As String = "按周天"
        Public Const 按奇偶 As String = "按奇偶"
        Public Const 按季度 As String = "按季度"
        Public Const 按数字 As String = "按数字"
        Public Const 按文本 As String = "按文本"
        Public Const 按文本长度 As String = "按文本长度"
        Public Const 按日期 As String = "按日期"
        Public Const 按月份 As String = "按月份"
        Public Const 按照文本数字 As String = "按照文本数字"
        Public Const 按绝对值 As String = "按绝对值"
        Public Const 按邮件助记符 As String = "按邮件助记符"
        Public Const 排序 As String = "排序"
        Public Const 排序开始 As String = "排序开始"
        Public Const 显示隐藏内容 As String = "显示隐藏内容"
        Public Const 获取列的排序序号 As String = "获取列的排序序号"
        Public Const 设置数据 As String = "设置数据"
        Public Const 重新排序 As String = "重新排序"
    End Class

    Private NotInheritable Class VelnoMexConst
        Public NotInheritable Class Symbol
            ''' <summary>
            ''' toIndex puts Space before the column text and SpaceAndQuotationMark after it.
            ''' </summary>
            Public Const Space As String = " "
            Public Const SpaceAndQuotationMark As String = " "
        End Class
    End Class

End Class
End Namespace
