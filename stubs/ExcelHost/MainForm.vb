' The host program's window (the stand-in Excel's window): the add-in's ribbon, the active sheet in a grid whose
' selection is Application.Selection, the sheet tabs, and the add-in's task panes docked at the sides.
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools
Imports Excel = Microsoft.Office.Interop.Excel

Public Class MainForm
    Inherits Form

    Private ReadOnly _host As Host
    Private ReadOnly _ribbon As New TabControl With {.Dock = DockStyle.Top, .Height = 150}
    Private ReadOnly _nameBox As New TextBox With {.Width = 90, .Dock = DockStyle.Left}
    Private ReadOnly _formula As New TextBox With {.Dock = DockStyle.Fill}
    Private ReadOnly _grid As New DataGridView With {.Dock = DockStyle.Fill, .VirtualMode = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersWidth = 56, .SelectionMode = DataGridViewSelectionMode.CellSelect}
    Private ReadOnly _tabs As New ToolStrip With {.Dock = DockStyle.Bottom, .GripStyle = ToolStripGripStyle.Hidden}
    Private ReadOnly _status As New StatusStrip
    Private ReadOnly _statusText As New ToolStripStatusLabel
    ' Ribbon controls by id, with the XML element that describes each.
    Private ReadOnly _controls As New Dictionary(Of String, Tuple(Of Control, XElement))
    Private ReadOnly _panes As New Dictionary(Of CustomTaskPane, Panel)
    Private _syncing As Boolean

    Public Sub New(host As Host)
        _host = host
        Text = "Excel"
        Width = 1200
        Height = 800
        Dim bar As New Panel With {.Dock = DockStyle.Top, .Height = 24}
        bar.Controls.Add(_formula)
        bar.Controls.Add(_nameBox)
        _status.Items.Add(_statusText)
        Controls.Add(_grid)
        Controls.Add(bar)
        Controls.Add(_ribbon)
        Controls.Add(_tabs)
        Controls.Add(_status)
        Controls.Add(BuildMenu())
        AddHandler _grid.CellValueNeeded, AddressOf Grid_CellValueNeeded
        AddHandler _grid.CellValuePushed, AddressOf Grid_CellValuePushed
        AddHandler _grid.SelectionChanged, AddressOf Grid_SelectionChanged
        AddHandler _grid.CellFormatting, AddressOf Grid_CellFormatting
        AddHandler _grid.RowPostPaint, Sub(s, e) TextRenderer.DrawText(e.Graphics, CStr(e.RowIndex + 1), _grid.Font, New Drawing.Rectangle(e.RowBounds.Left, e.RowBounds.Top, _grid.RowHeadersWidth - 4, e.RowBounds.Height), Drawing.Color.Black, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
        AddHandler _formula.KeyDown, AddressOf Formula_KeyDown
        AddHandler _nameBox.KeyDown, AddressOf NameBox_KeyDown
        AddHandler host.App.SheetSelectionChange, AddressOf App_SheetSelectionChange
        AddHandler host.App.SheetChange, Sub(sh, target) _grid.Invalidate()
        AddHandler host.App.SheetActivate, Sub(sh) ShowSheet()
        AddHandler host.App.WorkbookActivate, Sub(wb)
                                                  ShowSheet()
                                                  For Each pane In _panes.Keys.ToList()
                                                      LayoutPane(pane)
                                                  Next
                                              End Sub
        AddHandler CustomTaskPaneCollection.PaneAdded, AddressOf PaneAdded
        Excel.Window.CellFromPoint = AddressOf CellFromPoint
        ' Application.StatusBar text shows in the status strip, as in Excel's status bar.
        Dim statusTimer As New Timer With {.Interval = 500, .Enabled = True}
        AddHandler statusTimer.Tick, Sub()
                                         Dim t = TryCast(host.App.StatusBar, String)
                                         If t IsNot Nothing AndAlso t <> _statusText.Text Then _statusText.Text = t
                                     End Sub
        AddHandler CustomTaskPaneCollection.PaneRemoved, AddressOf PaneRemoved
    End Sub

    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        _host.App.Hwnd = Handle.ToInt32()
    End Sub

    Private Function BuildMenu() As MenuStrip
        Dim m As New MenuStrip
        Dim file As New ToolStripMenuItem("File")
        file.DropDownItems.Add("New", Nothing, Sub() _host.App.Workbooks.Add())
        file.DropDownItems.Add("Open...", Nothing, Sub()
                                                        Using d As New OpenFileDialog With {.Filter = "Excel files|*.xlsx;*.xlsm;*.xls|All files|*.*"}
                                                            If d.ShowDialog(Me) = DialogResult.OK Then _host.App.Workbooks.Open(d.FileName)
                                                        End Using
                                                    End Sub)
        file.DropDownItems.Add("Save", Nothing, Sub() SaveBook(False))
        file.DropDownItems.Add("Save As...", Nothing, Sub() SaveBook(True))
        file.DropDownItems.Add("Exit", Nothing, Sub() Close())
        m.Items.Add(file)
        Return m
    End Function

    Private Sub SaveBook(ask As Boolean)
        Dim wb = _host.App.ActiveWorkbook
        If wb Is Nothing Then Return
        If ask OrElse wb.Path = "" Then
            Using d As New SaveFileDialog With {.Filter = "Excel workbook|*.xlsx|Excel 97-2003|*.xls", .FileName = wb.Name}
                If d.ShowDialog(Me) = DialogResult.OK Then wb.SaveAs(d.FileName)
            End Using
        Else
            wb.Save()
        End If
        Text = wb.Name & " - Excel"
    End Sub

    ' ---- the sheet ----
    Private ReadOnly Property Sheet As Excel.Worksheet
        Get
            Return TryCast(_host.App.ActiveSheet, Excel.Worksheet)
        End Get
    End Property

    Public Sub ShowSheet()
        Dim ws = Sheet
        _tabs.Items.Clear()
        If ws Is Nothing Then
            _grid.RowCount = 0
            Return
        End If
        Dim wb = _host.App.ActiveWorkbook
        Text = wb.Name & " - Excel"
        For Each s As Excel.Worksheet In wb.Worksheets
            If s.Visible <> Excel.XlSheetVisibility.xlSheetVisible Then Continue For
            Dim target = s
            Dim b As New ToolStripButton(s.Name) With {.Checked = s Is ws}
            AddHandler b.Click, Sub() target.Activate()
            _tabs.Items.Add(b)
        Next
        Dim used As Excel.Range = ws.UsedRange
        _syncing = True
        _grid.ColumnCount = Math.Max(26, used.Column + used.Columns.Count + 5)
        For c = 0 To _grid.ColumnCount - 1
            _grid.Columns(c).HeaderText = ColName(c + 1)
            _grid.Columns(c).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        _grid.RowCount = Math.Max(100, used.Row + used.Rows.Count + 20)
        _syncing = False
        _grid.Invalidate()
        ShowSelection(DirectCast(_host.App.Selection, Excel.Range))
    End Sub

    Private Sub Grid_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs)
        Try
            e.Value = Sheet?.Cells(e.RowIndex + 1, e.ColumnIndex + 1).Text
        Catch ex As Exception
            e.Value = "#ERR"
        End Try
    End Sub

    ''' <summary>The cell's fill and bold font, as Excel shows them.</summary>
    Private Sub Grid_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
        Try
            Dim cell As Excel.Range = Sheet.Cells(e.RowIndex + 1, e.ColumnIndex + 1)
            Dim bg = CInt(cell.Interior.Color)
            If bg <> 16777215 Then e.CellStyle.BackColor = Drawing.Color.FromArgb(bg And &HFF, (bg >> 8) And &HFF, (bg >> 16) And &HFF)
            If CBool(cell.Font.Bold) Then e.CellStyle.Font = New Drawing.Font(_grid.Font, Drawing.FontStyle.Bold)
        Catch
        End Try
    End Sub

    ''' <summary>The cell under a screen point, for ActiveWindow.RangeFromPoint.</summary>
    Private Function CellFromPoint(x As Integer, y As Integer) As Object
        Dim p = _grid.PointToClient(New Drawing.Point(x, y))
        Dim h = _grid.HitTest(p.X, p.Y)
        If Sheet Is Nothing OrElse h.RowIndex < 0 OrElse h.ColumnIndex < 0 Then Return Nothing
        Return Sheet.Cells(h.RowIndex + 1, h.ColumnIndex + 1)
    End Function

    Private Sub Grid_CellValuePushed(sender As Object, e As DataGridViewCellValueEventArgs)
        Sheet.Cells(e.RowIndex + 1, e.ColumnIndex + 1).Formula = If(e.Value, "")
    End Sub

    Private Sub Grid_SelectionChanged(sender As Object, e As EventArgs)
        If _syncing OrElse Sheet Is Nothing OrElse _grid.SelectedCells.Count = 0 Then Return
        Dim cells = _grid.SelectedCells.Cast(Of DataGridViewCell)().ToList()
        Dim r1 = cells.Min(Function(c) c.RowIndex), r2 = cells.Max(Function(c) c.RowIndex), c1 = cells.Min(Function(c) c.ColumnIndex), c2 = cells.Max(Function(c) c.ColumnIndex)
        Dim addr As String
        If (r2 - r1 + 1) * (c2 - c1 + 1) = cells.Count Then
            addr = ColName(c1 + 1) & (r1 + 1) & ":" & ColName(c2 + 1) & (r2 + 1)
        Else
            addr = String.Join(",", cells.Take(200).Select(Function(c) ColName(c.ColumnIndex + 1) & (c.RowIndex + 1)))
        End If
        _syncing = True
        Try
            Sheet.Range(addr).Select()
            If _grid.CurrentCell IsNot Nothing Then Sheet.Cells(_grid.CurrentCell.RowIndex + 1, _grid.CurrentCell.ColumnIndex + 1).Activate()
        Finally
            _syncing = False
        End Try
        ShowActiveCell()
    End Sub

    Private Sub App_SheetSelectionChange(sh As Object, target As Excel.Range)
        If _syncing Then Return
        If sh IsNot Sheet Then
            ShowSheet()
        Else
            ShowSelection(target)
        End If
    End Sub

    ''' <summary>Shows a selection made by code in the grid.</summary>
    Private Sub ShowSelection(target As Excel.Range)
        If target Is Nothing Then Return
        _syncing = True
        Try
            _grid.ClearSelection()
            For Each area As Excel.Range In target.Areas
                Dim rows = Math.Min(area.Rows.Count, _grid.RowCount - area.Row + 1), cols = Math.Min(area.Columns.Count, _grid.ColumnCount - area.Column + 1)
                If rows * CLng(cols) > 20000 Then rows = Math.Max(1, 20000 \ Math.Max(1, cols))
                For r = area.Row To area.Row + rows - 1
                    For c = area.Column To area.Column + cols - 1
                        If r <= _grid.RowCount AndAlso c <= _grid.ColumnCount Then _grid(c - 1, r - 1).Selected = True
                    Next
                Next
            Next
            Dim ac = _host.App.ActiveCell
            If ac IsNot Nothing AndAlso ac.Row <= _grid.RowCount AndAlso ac.Column <= _grid.ColumnCount Then
                Dim keep = _grid.SelectedCells.Cast(Of DataGridViewCell)().ToList()
                _grid.CurrentCell = _grid(ac.Column - 1, ac.Row - 1)
                For Each c In keep
                    c.Selected = True
                Next
            End If
        Finally
            _syncing = False
        End Try
        ShowActiveCell()
    End Sub

    Private Sub ShowActiveCell()
        Dim sel = TryCast(_host.App.Selection, Excel.Range)
        Dim ac = _host.App.ActiveCell
        If sel Is Nothing OrElse ac Is Nothing Then Return
        _nameBox.Text = sel.Address(False, False)
        _formula.Text = CStr(ac.Formula)
    End Sub

    Private Sub Formula_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode <> Keys.Enter OrElse _host.App.ActiveCell Is Nothing Then Return
        _host.App.ActiveCell.Formula = _formula.Text
        e.SuppressKeyPress = True
    End Sub

    Private Sub NameBox_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode <> Keys.Enter OrElse Sheet Is Nothing Then Return
        Try
            Sheet.Range(_nameBox.Text).Select()
        Catch ex As Exception
            _statusText.Text = ex.Message
        End Try
        e.SuppressKeyPress = True
    End Sub

    ' ---- the ribbon ----
    ''' <summary>Builds a tab page per tab of the add-in's ribbon XML, a group box per group, a control per element.</summary>
    Public Sub BuildRibbon()
        _ribbon.TabPages.Clear()
        _controls.Clear()
        Dim model = _host.Ribbon
        If model Is Nothing Then
            _ribbon.Visible = False
            Return
        End If
        RemoveHandler model.Invalidated, AddressOf Ribbon_Invalidated
        AddHandler model.Invalidated, AddressOf Ribbon_Invalidated
        For Each tabEl In model.Root.Descendants().Where(Function(x) x.Name.LocalName = "tab")
            Dim page As New TabPage(model.Label(tabEl)) With {.Name = CStr(tabEl.Attribute("id"))}
            Dim flow As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False, .AutoScroll = True}
            page.Controls.Add(flow)
            For Each grp In tabEl.Elements().Where(Function(x) x.Name.LocalName = "group")
                Dim box As New GroupBox With {.Text = model.Label(grp), .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
                ' Columns of up to three controls, side by side, as a ribbon group lays them out.
                Dim inner As New FlowLayoutPanel With {.Location = New Drawing.Point(3, 16), .WrapContents = False, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
                box.Controls.Add(inner)
                Dim col As FlowLayoutPanel = Nothing
                For Each el In grp.Elements()
                    Dim c = MakeControl(el)
                    If c Is Nothing Then Continue For
                    If col Is Nothing OrElse col.Controls.Count = 3 Then
                        col = New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .Margin = New Padding(0)}
                        inner.Controls.Add(col)
                    End If
                    col.Controls.Add(c)
                Next
                flow.Controls.Add(box)
            Next
            _ribbon.TabPages.Add(page)
        Next
    End Sub

    Private Function MakeControl(el As XElement) As Control
        Dim model = _host.Ribbon
        Dim id = CStr(el.Attribute("id"))
        Dim c As Control
        Select Case el.Name.LocalName
            Case "button", "dialogBoxLauncher"
                Dim target = If(el.Name.LocalName = "dialogBoxLauncher", el.Elements().FirstOrDefault(), el)
                If target Is Nothing Then Return Nothing
                id = CStr(target.Attribute("id"))
                Dim b As New Button With {.AutoSize = True, .Height = 22, .TextImageRelation = TextImageRelation.ImageBeforeText}
                AddHandler b.Click, Sub() RunClick(target, Nothing)
                c = b
                el = target
            Case "toggleButton", "checkBox"
                Dim cb As New CheckBox With {.AutoSize = True, .Appearance = If(el.Name.LocalName = "toggleButton", Appearance.Button, Appearance.Normal)}
                Dim target = el
                AddHandler cb.Click, Sub() RunClick(target, cb.Checked)
                c = cb
            Case "menu", "dynamicMenu", "splitButton"
                Dim b As New Button With {.AutoSize = True, .Height = 22}
                Dim target = el
                AddHandler b.Click, Sub()
                                        Dim menu As New ContextMenuStrip
                                        FillMenu(menu.Items, If(target.Name.LocalName = "dynamicMenu", model.Content(target), target))
                                        menu.Show(b, New Drawing.Point(0, b.Height))
                                    End Sub
                c = b
                If el.Name.LocalName = "splitButton" Then
                    Dim first = el.Elements().FirstOrDefault(Function(x) x.Name.LocalName = "button" OrElse x.Name.LocalName = "toggleButton")
                    If first IsNot Nothing Then el = first : id = CStr(first.Attribute("id"))
                End If
            Case "box", "buttonGroup"
                Dim p As New FlowLayoutPanel With {.AutoSize = True}
                For Each x In el.Elements()
                    Dim cc = MakeControl(x)
                    If cc IsNot Nothing Then p.Controls.Add(cc)
                Next
                Return p
            Case "labelControl"
                c = New Label With {.AutoSize = True}
            Case Else
                Return Nothing
        End Select
        If id IsNot Nothing Then _controls(id) = Tuple.Create(c, el)
        Refresh(c, el)
        Return c
    End Function

    Private Sub FillMenu(items As ToolStripItemCollection, parent As XElement)
        Dim model = _host.Ribbon
        For Each el In parent.Elements()
            Dim target = el
            Select Case el.Name.LocalName
                Case "button", "toggleButton", "checkBox"
                    If Not model.Visible(el) Then Continue For
                    Dim mi As New ToolStripMenuItem(model.Label(el), model.Image(el)) With {.Enabled = model.Enabled(el)}
                    If el.Name.LocalName <> "button" Then mi.Checked = model.Pressed(el)
                    AddHandler mi.Click, Sub() RunClick(target, If(target.Name.LocalName = "button", CType(Nothing, Boolean?), Not model.Pressed(target)))
                    items.Add(mi)
                Case "menu", "dynamicMenu", "splitButton"
                    Dim mi As New ToolStripMenuItem(model.Label(el))
                    mi.DropDownItems.Add("")
                    AddHandler mi.DropDownOpening, Sub()
                                                       mi.DropDownItems.Clear()
                                                       FillMenu(mi.DropDownItems, If(target.Name.LocalName = "dynamicMenu", model.Content(target), target))
                                                   End Sub
                    items.Add(mi)
                Case "menuSeparator", "separator"
                    items.Add(New ToolStripSeparator)
            End Select
        Next
    End Sub

    ''' <summary>Reads a control's label, image, pressed, enabled and visible callbacks again.</summary>
    Private Shadows Sub Refresh(c As Control, el As XElement)
        Dim model = _host.Ribbon
        Try
            c.Text = model.Label(el)
            If TypeOf c Is ButtonBase Then
                Dim img = model.Image(el)
                If img IsNot Nothing Then DirectCast(c, ButtonBase).Image = New Drawing.Bitmap(img, 16, 16)
            End If
            If TypeOf c Is CheckBox Then DirectCast(c, CheckBox).Checked = model.Pressed(el)
            c.Enabled = model.Enabled(el)
            c.Visible = model.Visible(el)
        Catch ex As Exception
            _statusText.Text = CStr(el.Attribute("id")) & ": " & ex.Message
        End Try
    End Sub

    Private Sub Ribbon_Invalidated(id As String)
        If InvokeRequired Then
            BeginInvoke(New Action(Of String)(AddressOf Ribbon_Invalidated), id)
            Return
        End If
        If id Is Nothing Then
            For Each kv In _controls.Values
                Refresh(kv.Item1, kv.Item2)
            Next
        ElseIf id.StartsWith("tab:") Then
            For Each p As TabPage In _ribbon.TabPages
                If p.Name = id.Substring(4) Then _ribbon.SelectedTab = p
            Next
        ElseIf _controls.ContainsKey(id) Then
            Refresh(_controls(id).Item1, _controls(id).Item2)
        End If
    End Sub

    Private Sub RunClick(el As XElement, pressed As Boolean?)
        Try
            _host.Ribbon.Click(el, pressed)
        Catch ex As Exception
            _statusText.Text = CStr(el.Attribute("id")) & ": " & ex.Message
            Trace.WriteLine("ExcelHost: " & ex.ToString())
        End Try
        Dim id = CStr(el.Attribute("id"))
        If id IsNot Nothing AndAlso _controls.ContainsKey(id) Then Refresh(_controls(id).Item1, el)
        _grid.Invalidate()
    End Sub

    ' ---- task panes ----
    Private Sub PaneAdded(sender As Object, e As EventArgs)
        Dim pane = DirectCast(sender, CustomTaskPane)
        Dim host As New Panel With {.Width = pane.Width, .Height = pane.Height, .Visible = False}
        Dim title As New Label With {.Text = pane.Title, .Dock = DockStyle.Top, .Height = 20}
        Dim closeBtn As New Button With {.Text = "×", .Dock = DockStyle.Right, .Width = 22}
        AddHandler closeBtn.Click, Sub() pane.Visible = False
        title.Controls.Add(closeBtn)
        pane.Control.Dock = DockStyle.Fill
        host.Controls.Add(pane.Control)
        host.Controls.Add(title)
        Controls.Add(host)
        host.BringToFront()
        _grid.BringToFront()
        _panes(pane) = host
        AddHandler pane.LayoutChanged, Sub() LayoutPane(pane)
        LayoutPane(pane)
    End Sub

    Private Sub PaneRemoved(sender As Object, e As EventArgs)
        Dim pane = DirectCast(sender, CustomTaskPane)
        If Not _panes.ContainsKey(pane) Then Return
        Controls.Remove(_panes(pane))
        _panes.Remove(pane)
    End Sub

    Private Sub LayoutPane(pane As CustomTaskPane)
        Dim p As Panel = Nothing
        If Not _panes.TryGetValue(pane, p) Then Return
        Select Case pane.DockPosition
            Case MsoCTPDockPosition.msoCTPDockPositionLeft : p.Dock = DockStyle.Left
            Case MsoCTPDockPosition.msoCTPDockPositionTop : p.Dock = DockStyle.Top
            Case MsoCTPDockPosition.msoCTPDockPositionBottom : p.Dock = DockStyle.Bottom
            Case Else : p.Dock = DockStyle.Right
        End Select
        p.Width = pane.Width
        p.Height = pane.Height
        ' A pane belongs to the window it was added for, as in Excel; one added without a window shows always.
        p.Visible = pane.Visible AndAlso (pane.Window Is Nothing OrElse pane.Window Is _host.App.ActiveWindow)
    End Sub

    Private Shared Function ColName(c As Integer) As String
        Dim s = ""
        Do While c > 0
            s = ChrW(65 + (c - 1) Mod 26) & s
            c = (c - 1) \ 26
        Loop
        Return s
    End Function

    Public ReadOnly Property StatusText As String
        Get
            Return _statusText.Text
        End Get
    End Property
End Class
