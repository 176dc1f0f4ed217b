Option Compare Text
Imports VelnoMex.Constant
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports RC = ReferenceControl.ReferenceControlModule

Namespace VelnoMex
' The view tools that ViewToolGroup starts and that stood nowhere else: mouse track, same-cell focus,
' conditional highlight, select-same-format and the pointer (reference arrows) settings.

''' <summary>Fills cells with a mark colour and puts their own fill back afterwards.</summary>
Friend NotInheritable Class CellMarks
    ''' <summary>
    ''' Each entry pairs a marked cell with its fill from before marking: Nothing when the cell had
    ''' no fill, or else its Color value. This lets Restore tell "no fill" apart from a real colour.
    ''' </summary>
    Private ReadOnly saved As New List(Of KeyValuePair(Of Excel.Range, Object))

    Public Sub Mark(cells As IEnumerable(Of Excel.Range), color As Integer)
        ' Marks from an earlier call are put back first, so one CellMarks holds at most one set of
        ' marked cells at a time.
        Restore()
        For Each c In cells
            saved.Add(New KeyValuePair(Of Excel.Range, Object)(c, If(CInt(c.Interior.ColorIndex) = XlColorIndex.xlColorIndexNone, Nothing, c.Interior.Color)))
            c.Interior.Color = color
        Next
    End Sub

    Public Sub Restore()
        ' If putting back one cell fails, that statement is skipped and the loop goes on to the
        ' remaining cells.
        On Error Resume Next
        For Each kv In saved
            If kv.Value Is Nothing Then kv.Key.Interior.ColorIndex = XlColorIndex.xlColorIndexNone Else kv.Key.Interior.Color = kv.Value
        Next
        ' The list is emptied even when some cells failed, so those cells are not tried again.
        saved.Clear()
    End Sub

    ''' <summary>The cells of the used range whose text passes the test.</summary>
    Public Shared Function Find(ws As Excel.Worksheet, test As Func(Of String, Boolean)) As List(Of Excel.Range)
        Dim res As New List(Of Excel.Range)
        Dim used As Excel.Range = ws.UsedRange
        Dim buf As Object = Nothing
        Component.UnUseExcelHelper.ReadRange(used, buf)
        ' For a single-cell used range the read value is not an array. It is wrapped in a 2×2
        ' array with the value at (1, 1), so the same loop starting at 1 reads it once.
        If Not TypeOf buf Is Array Then buf = New Object(1, 1) {{Nothing, Nothing}, {Nothing, buf}}
        ' The loop expects a 1-based array, so used.Cells(i, j) is the matching cell even when the
        ' used range does not start at A1.
        For i = 1 To UBound(buf)
            For j = 1 To UBound(buf, 2)
                ' CStr turns an empty cell into "". That cell is skipped before the test runs, so
                ' the test never sees an empty string.
                Dim s As String = CStr(buf(i, j))
                If Not String.IsNullOrEmpty(s) AndAlso test(s) Then res.Add(used.Cells(i, j))
            Next
        Next
        Return res
    End Function
End Class

''' <summary>鼠标轨迹: while on, each selection is recorded; LastPos and NextPos go back and forth through them.</summary>
Friend NotInheritable Class MSTrack
    ''' <summary>
    ''' The visited selections in order. pos is the index of the current one, or -1 while the list
    ''' is empty.
    ''' </summary>
    Private Shared ReadOnly track As New List(Of Excel.Range)
    Private Shared pos As Integer = -1
    Private Shared app As Excel.Application
    ''' <summary>
    ''' True while MoveTo selects a recorded range, so the selection change this raises is not
    ''' recorded as a new visit.
    ''' </summary>
    Private Shared moving As Boolean

    Public Shared Sub SetMS(pressed As Boolean)
        If pressed Then MouseRecordStart() Else MouseRecordStop()
    End Sub

    Public Shared Sub MouseRecordStart()
        ' If recording is already on, or there is no application, nothing happens, so the handler
        ' is never attached twice.
        If app IsNot Nothing OrElse GLB.xlApp Is Nothing Then Exit Sub
        app = GLB.xlApp
        AddHandler app.SheetSelectionChange, AddressOf Record
        ' The selection at start becomes the first entry, so LastPos can return to it.
        If TypeOf app.Selection Is Excel.Range Then Record(Nothing, app.Selection)
    End Sub

    Public Shared Sub MouseRecordStop()
        If app Is Nothing Then Exit Sub
        RemoveHandler app.SheetSelectionChange, AddressOf Record
        app = Nothing
        track.Clear()
        pos = -1
    End Sub

    Private Shared Sub Record(sh As Object, target As Excel.Range)
        If moving Then Exit Sub
        ' A new selection after going back drops the positions ahead of it.
        track.RemoveRange(pos + 1, track.Count - pos - 1)
        track.Add(target)
        pos = track.Count - 1
    End Sub

    Public Shared Sub LastPos()
        MoveTo(pos - 1)
    End Sub

    Public Shared Sub NextPos()
        MoveTo(pos + 1)
    End Sub

    Private Shared Sub MoveTo(i As Integer)
        On Error Resume Next
        ' An index before the first or past the last entry leaves pos and the selection unchanged.
        If i < 0 OrElse i >= track.Count Then Exit Sub
        pos = i
        moving = True
        ' The sheet is activated first because Select fails on a range whose sheet is not active.
        track(i).Worksheet.Activate()
        track(i).Select()
        ' On Error Resume Next still reaches this line after a failed Activate or Select, so
        ' moving is always reset.
        moving = False
    End Sub
End Class

''' <summary>聚焦同类单元格: while on, the cells of the sheet holding the active cell's text are marked.</summary>
Friend NotInheritable Class FocusSame
    ''' <summary>
    ''' An OLE colour integer. FocusSameSetDlg reads and writes it.
    ''' </summary>
    Public Shared Color As Integer = RGB(255, 200, 120)
    Private Shared ReadOnly marks As New CellMarks
    Private Shared app As Excel.Application

    Public Shared Sub SetFocusSame_Face(pressed As Boolean)
        ' Only a change from off to on attaches the handler. Pressing while already on, or
        ' releasing while off, changes nothing.
        If pressed AndAlso app Is Nothing AndAlso GLB.xlApp IsNot Nothing Then
            app = GLB.xlApp
            AddHandler app.SheetSelectionChange, AddressOf Focus
            ' The current selection is marked at once instead of waiting for the next change.
            If TypeOf app.Selection Is Excel.Range Then Focus(app.ActiveSheet, app.Selection)
        ElseIf Not pressed AndAlso app IsNot Nothing Then
            RemoveHandler app.SheetSelectionChange, AddressOf Focus
            app = Nothing
            marks.Restore()
        End If
    End Sub

    Private Shared Sub Focus(sh As Object, target As Excel.Range)
        marks.Restore()
        ' Only the top-left cell of a multi-cell selection is used. If that cell is empty, the
        ' restore above leaves nothing marked.
        Dim txt As String = CStr(target.Cells(1, 1).Value)
        If String.IsNullOrEmpty(txt) Then Exit Sub
        ' Under Option Compare Text the = test ignores case, so "abc" also marks "ABC". The active
        ' cell is among the marked cells.
        marks.Mark(CellMarks.Find(target.Worksheet, Function(s) s = txt), Color)
    End Sub
End Class

''' <summary>The mark colour of the same-cell focus.</summary>
Public Class FocusSameSetDlg
    Inherits Form
    Private WithEvents btnColor As New Button With {.Text = "颜色", .Dock = DockStyle.Top}

    Public Sub New()
        Text = "聚焦同类单元格"
        ClientSize = New Size(220, 40)
        btnColor.BackColor = ColorTranslator.FromOle(FocusSame.Color)
        Controls.Add(btnColor)
    End Sub

    Private Sub btnColor_Click(sender As Object, e As EventArgs) Handles btnColor.Click
        Using dlg As New ColorDialog With {.Color = btnColor.BackColor}
            If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
            btnColor.BackColor = dlg.Color
            ' The new colour applies from the next Focus call. Cells already marked keep the old
            ' colour until the selection changes.
            FocusSame.Color = ColorTranslator.ToOle(dlg.Color)
        End Using
    End Sub
End Class

''' <summary>按条件高亮: marks the cells of the active sheet whose value meets the condition set here.</summary>
Public Class HightLightSetting_Form
    Inherits Form
    Private Shared _instance As HightLightSetting_Form
    Private Shared ReadOnly marks As New CellMarks
    Private Shared opened As Boolean
    Friend ReadOnly cmbOp As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend ReadOnly txtValue As New TextBox With {.Dock = DockStyle.Top}
    Private WithEvents btnOK As New Button With {.Text = "高亮", .Dock = DockStyle.Bottom}

    Public Shared ReadOnly Property Instance As HightLightSetting_Form
        Get
            ' One form is reused. A new one is built only after the old one is disposed, and Hide
            ' in btnOK_Click keeps it alive.
            If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New HightLightSetting_Form
            Return _instance
        End Get
    End Property

    ''' <summary>What the toggle offers: to open while closed.</summary>
    Public Shared Function StateLabel() As String
        ' While highlighting is on, the label is empty.
        Return If(opened, "", Settings_Def.DisHLCondStsOpen)
    End Function

    Public Sub New()
        Text = "条件高亮"
        ClientSize = New Size(240, 90)
        cmbOp.Items.AddRange(New Object() {"等于", "包含", "大于", "小于"})
        cmbOp.SelectedIndex = 0
        Controls.AddRange(New Control() {txtValue, cmbOp, btnOK})
    End Sub

    Public Sub OpenHL()
        Dim v As String = txtValue.Text, op As Integer = cmbOp.SelectedIndex
        ' An empty value leaves earlier highlights in place.
        If v = "" Then Exit Sub
        opened = True
        ' op follows the list order: 0 equals (case-insensitive here), 1 contains, 2 greater, 3
        ' less. Greater and less need both texts numeric, so text cells never match. Example: v
        ' "10" with op 2 marks "12" but not "10" or "abc". Mark first restores the previous
        ' highlights, so they are replaced.
        marks.Mark(CellMarks.Find(GLB.xlApp.ActiveSheet, Function(s) (op = 0 AndAlso s = v) OrElse (op = 1 AndAlso s.Contains(v)) OrElse
            (op > 1 AndAlso IsNumeric(s) AndAlso IsNumeric(v) AndAlso If(op = 2, CDbl(s) > CDbl(v), CDbl(s) < CDbl(v)))), RGB(255, 255, 0))
    End Sub

    Public Sub CloseHL()
        opened = False
        marks.Restore()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        OpenHL()
        ' Hide rather than Close keeps the inputs for the next use.
        Hide()
    End Sub
End Class

''' <summary>Selects the cells of the selection (of the used range, for one cell) formatted as the active cell.</summary>
Public Class SelectSameFmt_Form
    Inherits Form
    Friend ReadOnly ckFill As New CheckBox With {.Text = "填充色", .Checked = True, .Dock = DockStyle.Top}
    Friend ReadOnly ckFont As New CheckBox With {.Text = "字体颜色", .Checked = True, .Dock = DockStyle.Top}
    Friend ReadOnly ckNumFmt As New CheckBox With {.Text = "数字格式", .Dock = DockStyle.Top}
    Private WithEvents btnOK As New Button With {.Text = "选择", .Dock = DockStyle.Bottom}

    Public Sub New()
        Text = "选择相同格式"
        ClientSize = New Size(220, 120)
        Controls.AddRange(New Control() {ckNumFmt, ckFont, ckFill, btnOK})
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        On Error Resume Next
        Dim sel As Excel.Range = GLB.xlApp.Selection, act As Excel.Range = GLB.xlApp.ActiveCell
        ' When a single cell is selected, the search widens to the whole used range.
        If sel.Cells.Count = 1 Then sel = sel.Worksheet.UsedRange
        Dim rows As New List(Of Integer), cols As New List(Of Integer)
        For i = 1 To sel.Rows.Count
            For j = 1 To sel.Columns.Count
                Dim c As Excel.Range = sel.Cells(i, j)
                ' Each checked property must equal the active cell's. With no box checked, every
                ' cell is collected.
                If ckFill.Checked AndAlso CDbl(c.Interior.Color) <> CDbl(act.Interior.Color) Then Continue For
                If ckFont.Checked AndAlso CDbl(c.Font.Color) <> CDbl(act.Font.Color) Then Continue For
                If ckNumFmt.Checked AndAlso CStr(c.NumberFormat) <> CStr(act.NumberFormat) Then Continue For
                ' Matching positions are kept as parallel lists of 1-based row and column offsets
                ' within sel for GenerateRange.
                rows.Add(i) : cols.Add(j)
            Next
        Next
        Dim tr As Excel.Range = Component.RangeHelper.GenerateRange(sel, rows, cols)
        If tr IsNot Nothing Then tr.Select()
        ' Setting DialogResult closes the form when it is shown modally.
        DialogResult = DialogResult.OK
    End Sub
End Class

''' <summary>The pointer's arrow settings (Config/ReferenceControl.ini, through FastINI_ReferenceControl_dd1cfg).</summary>
Public Class PointerDlg
    Inherits Form
    Friend ReadOnly nums As New List(Of NumericUpDown)
    Private WithEvents btnOK As New Button With {.Text = "确定", .Dock = DockStyle.Bottom}

    Public Sub New()
        Text = "指针"
        ClientSize = New Size(260, 330)
        RC.FastINI_ReferenceControl_dd1open()
        Dim panel As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2}
            ' The order of these ten entries is the argument order used in btnOK_Click, so both
            ' must change together.
            For Each kv In {("箭头长度", CDec(RC.EndArrowheadLength)), ("箭头样式", CDec(RC.EndArrowheadStyle)), ("线的厚度", CDec(RC.LineWeight)), ("箭头宽度", CDec(RC.EndArrowheadWidth)),
                    ("线透明度", CDec(RC.LineTransparency)), ("线的颜色", CDec(RC.LineColor)), ("底部箭头线", CDec(RC.DownLineDisplay)), ("左侧箭头线", CDec(RC.LeftLineDisplay)),
                    ("底部箭头对齐", CDec(RC.DownAlignment)), ("左侧箭头对齐", CDec(RC.Alignment))}
                ' Only the transparency box shows two decimals and steps by 0.1. All boxes share
                ' one upper bound.
                Dim n As New NumericUpDown With {.Maximum = 16777215, .DecimalPlaces = If(kv.Item1 = "线透明度", 2, 0), .Increment = If(kv.Item1 = "线透明度", 0.1D, 1D), .Value = kv.Item2}
                nums.Add(n)
                panel.Controls.Add(New Label With {.Text = kv.Item1, .AutoSize = True})
                panel.Controls.Add(n)
            Next
        Controls.Add(panel)
        Controls.Add(btnOK)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' v(k) is the k-th box in creation order, matching the tuple list above.
        Dim v = nums.Select(Function(n) n.Value).ToArray()
        ' Weight and transparency are passed as Single and the rest as Long. CLng rounds halves to
        ' even.
        RC.FastINI_ReferenceControl_dd1cfg(CLng(v(0)), CLng(v(1)), CSng(v(2)), CLng(v(3)), CSng(v(4)), CLng(v(5)), CLng(v(6)), CLng(v(7)), CLng(v(8)), CLng(v(9)))
        RC.FastINI_ReferenceControl_dd1open()
        Close()
    End Sub
End Class
End Namespace
