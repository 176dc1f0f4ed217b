Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports VelnoMex.WorkTimeNS
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex
' The form's layout (its designer file was not in the repo), the controls its code uses and no designer declares,
' and the helpers its three tabs call: clock records (tab 1), work hours across days (tab 2) and start/end hours (tab 3).
Partial Public Class WorkHour_Form
    Inherits Component.MyForm

    ''' <summary>
    ''' InitializeComponent fills every WithEvents control here through reflection, so a new control
    ''' needs no New. It still needs a Flow call, or it is never shown.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents procbar As System.Windows.Forms.ProgressBar
    Friend WithEvents lbl_stat As System.Windows.Forms.Label
    Friend WithEvents ListView4 As System.Windows.Forms.ListView
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents ch4 As System.Windows.Forms.CheckBox
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents btnImport2 As System.Windows.Forms.Button
    Friend WithEvents btnMag2 As System.Windows.Forms.Button
    Friend WithEvents btnSave2 As System.Windows.Forms.Button
    Friend WithEvents btnImport4 As System.Windows.Forms.Button
    Friend WithEvents btnMag4 As System.Windows.Forms.Button

    ''' <summary>
    ''' Both partial files use these constants as message text and dialog titles. The start/end
    ''' sheet also uses them as header text for its result columns.
    ''' </summary>
    Private Const TIP_TEXT As String = "Tip text"
    Private Const TT_TITLE As String = "TT title"
    Private Const INPUT_TITLE As String = "Input title"
    Private Const CHK_INPUT As String = "Chk input"

    ''' <summary>One result line of a clock-record pair: name, date, hours and place.</summary>
    Private Class ResultLine
        ''' <summary>
        ''' The fields are typed Object so each can hold a cell value or a computed number.
        ''' Calulate_BeginEnd_T_Dif fills Name, WorkDate and Hours.
        ''' </summary>
        Public Name As Object
        Public WorkDate As Object
        Public Hours As Object
        Public Place As Object
    End Class

    Public Sub New()
        InitializeComponent()
        ' Record keys join their parts with a tab. Calulate_BeginEnd_T_Dif splits on it and takes
        ' part 0 as the name, so a name containing a tab would be cut short.
        keySeparator = vbTab
        ' The collections start empty. CheckGradeItems calls ResetVar before each check, so
        ' repeated clicks start from the same state.
        WTList = New List(Of GradeItem) : WDict = New Dictionary(Of String, StatisItem) : SIList = New List(Of TimeSection)
        sTimeList = New List(Of Date) : eTimeList = New List(Of Date)
    End Sub

    ''' <summary>Plain layout of the form's controls: each tab and group box stacks its controls in a flow panel.</summary>
    Private Sub InitializeComponent()
        ' Every declared control is created through its WithEvents property, so its Handles clauses are joined.
        For Each p In GetType(WorkHour_Form).GetProperties(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly)
            If GetType(System.ComponentModel.Component).IsAssignableFrom(p.PropertyType) AndAlso p.CanWrite Then p.SetValue(Me, Activator.CreateInstance(p.PropertyType))
        Next
        Me.TabPage1.Text = "打卡记录" : Me.TabPage3.Text = "跨天工时" : Me.TabPage4.Text = "起止工时"
        For Each lv In {ListView2, ListView3, ListView4}
            lv.View = View.Details : lv.FullRowSelect = True : lv.Size = New Size(420, 120)
            For Each h In {"级别", "开始", "结束", "加班"} : lv.Columns.Add(h, 100) : Next
        Next
        For Each cb In {ComboBox1, ComboBox2}
            cb.DropDownStyle = ComboBoxStyle.DropDownList
            cb.Items.AddRange(New Object() {"保留两位小数", "四舍五入", "向下取整", "向上取整"}) : cb.SelectedIndex = 0
        Next
        For Each c As Control In {Label2, Label3, Label4, Label5, Label6, Label7, Label8, Label16, Label17, Label18, Label19, Label20, Label21, Label22, Label23, Label24, Label25, Label26, Label27, Label28, Label29, Label30, Label31, Label32, Label33, Label34, Label35, Label15, Label42, lbl_stat, ch1, ch2, ch3, ch4, GroupBox2, GroupBox3, GroupBox8, GroupBox9, GroupBox10, GroupBox11, GroupBox12, GroupBox13, GroupBox14, GroupBox15, Button3, Button4, Button5, Button6, Button11, Button13, btnSave3, btnMag3, btnImport3, btnSave4}
            c.Text = c.Name : c.AutoSize = True
        Next
        Me.Button4.Text = "计算" : Me.Button5.Text = "计算" : Me.Button11.Text = "计算"
        Me.Button3.Text = "添加" : Me.Button6.Text = "添加" : Me.Button13.Text = "添加"
        For Each b In {btnImport2, btnImport3, btnImport4} : b.Text = "载入方案" : b.AutoSize = True : Next
        For Each b In {btnMag2, btnMag3, btnMag4} : b.Text = "管理方案" : b.AutoSize = True : Next
        For Each b In {btnSave2, btnSave3, btnSave4} : b.Text = "保存方案" : b.AutoSize = True : Next
        ' The plan buttons of the first and third tab, whose handlers stand without a Handles clause.
        AddHandler btnImport2.Click, AddressOf LoadPlan_Click : AddHandler btnMag2.Click, AddressOf ManagePlan_Click : AddHandler btnSave2.Click, AddressOf SavePlan_Click
        AddHandler btnImport4.Click, AddressOf btnImport4_Click : AddHandler btnMag4.Click, AddressOf btnMag4_Click
        Me.Label17.Text = "打卡记录(姓名,日期,时间)" : Me.Label22.Text = "姓名" : Me.Label21.Text = "开始" : Me.Label20.Text = "结束"
        Me.Label34.Text = "开始" : Me.Label33.Text = "结束" : Me.Label15.Text = "工时取值" : Me.Label42.Text = "工时取值"
        For Each t In {TR11, TR12, TR13, Textbox_rng1, Textbox_rng2, Textbox_rng3, Textbox_rng4, Textbox_rng5} : t.Width = 220 : Next
        Me.删除ToolStripMenuItem2.Text = "删除" : Me.保存此方案ToolStripMenuItem2.Text = "保存此方案"
        Me.删除ToolStripMenuItem3.Text = "删除" : Me.保存此方案ToolStripMenuItem3.Text = "保存此方案"
        Me.ContextMenuStrip2.Items.AddRange(New ToolStripItem() {Me.删除ToolStripMenuItem2, Me.保存此方案ToolStripMenuItem2})
        Me.ContextMenuStrip3.Items.AddRange(New ToolStripItem() {Me.删除ToolStripMenuItem3, Me.保存此方案ToolStripMenuItem3})
        Flow(Me, Me.TabControl1)
        Me.TabControl1.Controls.AddRange(New Control() {Me.TabPage1, Me.TabPage3, Me.TabPage4})
        Flow(Me.TabPage1, Me.GroupBox3, Me.GroupBox2, Me.ListView2, Me.ch1, Me.GroupBox8, Me.procbar, Me.lbl_stat)
        Flow(Me.GroupBox3, Me.PictureInfo5, Me.Label7, Me.Label17, Me.TR11, Me.CtlNum2, Me.Label16, Me.TR12, Me.CtlNum3, Me.Label8, Me.TR13, Me.CtlNum4)
        Flow(Me.GroupBox2, Me.PictureInfo7, Me.Label6, Me.Label2, Me.TextBox4, Me.Label3, Me.TextBox5, Me.Label4, Me.TextBox6, Me.ch2, Me.Button3, Me.PictureInfo8, Me.Label18, Me.Label5, Me.PictureInfo2, Me.btnImport2, Me.btnMag2, Me.btnSave2)
        Flow(Me.GroupBox8, Me.PictureBox1, Me.Button4)
        Flow(Me.TabPage3, Me.GroupBox9, Me.GroupBox13, Me.GroupBox10, Me.Label15, Me.ComboBox1, Me.Button5, Me.GroupBox11)
        Flow(Me.GroupBox9, Me.PictureInfo3, Me.Label19, Me.Label22, Me.Textbox_rng2, Me.CtlNum5, Me.Label21, Me.Textbox_rng3, Me.CtlNum10, Me.Label20, Me.Textbox_rng4, Me.CtlNum11)
        Flow(Me.GroupBox13, Me.Label24, Me.TextBox9, Me.Label26, Me.TextBox7, Me.Label29, Me.TextBox8, Me.ch3, Me.Label30, Me.Button6)
        Flow(Me.GroupBox10, Me.PictureInfo9, Me.Label23, Me.ListView3, Me.PictureInfo10, Me.btnImport3, Me.btnMag3, Me.btnSave3)
        Flow(Me.GroupBox11, Me.PictureBox3, Me.Label25, Me.Label27, Me.Label28)
        Flow(Me.TabPage4, Me.GroupBox12, Me.GroupBox15, Me.Label42, Me.ComboBox2, Me.Button11, Me.GroupBox14)
        Flow(Me.GroupBox12, Me.PictureInfo11, Me.Label31, Me.Label34, Me.Textbox_rng5, Me.CtlNum12, Me.Label33, Me.Textbox_rng1, Me.CtlNum13, Me.PictureInfo12, Me.Label32)
        Flow(Me.GroupBox15, Me.PictureInfo6, Me.Label35, Me.TextBox12, Me.TextBox10, Me.TextBox11, Me.ch4, Me.Button13, Me.ListView4, Me.btnImport4, Me.btnMag4, Me.btnSave4)
        Flow(Me.GroupBox14, Me.PictureBox4)
        Me.Text = "工时统计" : Me.ClientSize = New Size(480, 600) : Me.TabControl1.Size = New Size(470, 590)
    End Sub

    ''' <summary>
    ''' Each call adds one more panel to host, docked to fill it. Only a tab page scrolls; a group
    ''' box grows to fit its items.
    ''' </summary>
    Private Shared Sub Flow(host As Control, ParamArray items() As Control)
        Dim p As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoSize = True, .AutoScroll = TypeOf host Is TabPage}
        p.Controls.AddRange(items)
        host.Controls.Add(p)
    End Sub

    ''' <summary>按钮--计算 (打卡记录): the records table (name, date, time) with its header row.</summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' GetRange gives Nothing when no range is entered, and the calculation stops with a
        ' prompt.
        Dim rng As Range = TR11.GetRange
        If rng Is Nothing Then
            CommHelper.MSGTT(LM.Current.NeedSelectRange)
            Exit Sub
        End If
        ' Both dictionaries are rebuilt on each click, so lines from an earlier run do not carry
        ' into this one.
        resultLines = New Dictionary(Of String, List(Of ResultLine)) : rowNotes = New Dictionary(Of String, String)
        Calculate_Time(rng, GetGradeItems(ListView2))
    End Sub

    Private Sub Button13_Click_1(sender As Object, e As EventArgs) Handles Button13.Click
        ' Button13_Click has no Handles clause, so this wrapper is what ties it to the button.
        Button13_Click(sender, e)
    End Sub

    ''' <summary>The saved plan of that name, or Nothing.</summary>
    Private Function FindWorkTimeItem(name As String) As WorkTimeItem
        Dim items As New List(Of WorkTimeItem)
        ' Every lookup rereads the whole saved list and returns the first plan whose name matches,
        ' ignoring case.
        WorkTimeConfiger.ReadConfig(items)
        Return items.Find(Function(m) String.Equals(m.name, name, StringComparison.OrdinalIgnoreCase))
    End Function

    Private Function IsValidDate(s As String) As Boolean
        ' IsValidDate accepts exactly what IsHourInputLegal accepts, so any parseable date or time
        ' text passes.
        Return IsHourInputLegal(s)
    End Function

    Private Function IsHourInputLegal(s As String) As Boolean
        ' The 时 character becomes a colon before parsing, so "8时30" is read as 8:30. Nothing fails
        ' the check.
        Return s IsNot Nothing AndAlso Date.TryParse(s.Replace("时", ":"), Nothing)
    End Function

    Private Function myValidateDouble(s As String) As Boolean
        ' An empty or non-numeric string fails, so Button13_Click rejects blank limits.
        Return Double.TryParse(s, Nothing)
    End Function

    Private Sub SwitchAppState()
        ' The flag is flipped rather than set, so calls must come in pairs. Button11_Click makes
        ' the second call in a Finally block.
        GLB.xlApp.ScreenUpdating = Not GLB.xlApp.ScreenUpdating
    End Sub

    ''' <summary>Checks the plan's time sections afresh (CheckTimeSections adds to the day's sections).</summary>
    Private Function CheckGradeItems(items As List(Of GradeItem)) As Boolean
        ResetVar()
        Return CheckTimeSections(items)
    End Function

    ''' <summary>Hours, workdays and days off of one start/end pair, as tab 2 counts them.</summary>
    Private Function CalcWorkHour(input As WorkHourInput) As WorkHourResult
        ' Only hours, workdays and holidays are copied, so HasError stays False on this path.
        Dim s As StatisItem = GetStatisItem(New WorkPeriod With {.st = input.StartTime, .et = input.EndTime})
        Return New WorkHourResult With {.Hours = s.hours, .FirstCount = s.workdays, .SecondCount = s.holidays}
    End Function

    ''' <summary>Reads the selected columns with extra columns after them; columns not side by side (several areas) go to columns 1, 2, ... in turn.</summary>
    Private Sub ReadColumns(datar As SingleAreaDatar, rng As Range, extra As Integer)
        ' n counts the columns of all areas. For areas A2:A10 and C2:C10 with extra 4, n is 2, and
        ' columns A to F of the rows 2 to 10 are read. Buffer column 2, first holding B, is then
        ' overwritten with C.
        Dim n As Integer = 0
        For Each a As Range In rng.Areas : n += a.Columns.Count : Next
        datar.Read(rng.Areas(1).Resize(rng.Areas(1).Rows.Count, n + extra), False)
        ' With one area, the resized read already holds the columns side by side.
        If rng.Areas.Count = 1 Then Return
        Dim part As New SingleAreaDatar
        n = 0
        For Each a As Range In rng.Areas
            part.Read(a, False)
            For c As Integer = 1 To part.cols
                n += 1
                For r As Integer = 1 To part.rows
                    datar.data(r, n) = part.data(r, c)
                Next
            Next
        Next
    End Sub

    Private Sub area_unmerge(rng As Range)
        rng.UnMerge()
    End Sub

    ''' <summary>The clock time: the date cell's day with the time cell's time of day (Excel serials or text).</summary>
    Private Function RawString2Date(d As String, t As Object) As Date
        ' A numeric cell is read as an Excel serial date. Text is parsed, and for the time 时 is
        ' turned into a colon, so 0.375 and "9时00" both give 09:00.
        Dim day As Date = If(IsNumeric(d), Date.FromOADate(CDbl(d)), CDate(d))
        Dim tm As Date = If(IsNumeric(t), Date.FromOADate(CDbl(t)), CDate(CStr(t).Replace("时", ":")))
        Return day.Date + tm.TimeOfDay
    End Function

    ''' <summary>Each in/out pair's result line: name, date and hours, under the key of its first row.</summary>
    Private Sub Calulate_BeginEnd_T_Dif(periods As Dictionary(Of String, List(Of TimePeriod)))
        For Each key In periods.Keys
            For Each p In periods(key)
                ' Hours are rounded to 2 digits, so 8:00 to 17:20 gives 9.33. The date comes from
                ' the pair's start, so an overnight pair is listed under its first day.
                ' resultLines must already hold the key.
                resultLines(key).Add(New ResultLine With {.Name = Split(key, keySeparator)(0),
                    .WorkDate = p.PeriodStart.ToString("yyyy-MM-dd"), .Hours = Math.Round((p.PeriodEnd - p.PeriodStart).TotalHours, 2)})
            Next
        Next
    End Sub

    ''' <summary>With no note to keep beside them, the copied records (the columns left of the results) are removed.</summary>
    Private Sub DataClear(rng As Range, results As Dictionary(Of String, List(Of ResultLine)), r_ind As Integer)
        ' Only the first r_ind columns of rng's rows are deleted. Cells to their right move left
        ' into their place.
        rng.Resize(rng.Rows.Count, r_ind).Delete(XlDeleteShiftDirection.xlShiftToLeft)
    End Sub

End Class

''' <summary>Picks a saved work-time plan by name (m_SelectName).</summary>
Public Class WorkTimeItemSelect_Form
    Inherits Form
    ''' <summary>
    ''' This is set only by an OK click with a row selected. Otherwise it stays empty, which the
    ''' import handlers treat as no choice.
    ''' </summary>
    Public m_SelectName As String = ""
    Protected ReadOnly lst As New ListBox With {.Dock = DockStyle.Fill}
    Protected ReadOnly btnOK As New Button With {.Text = "确定", .Dock = DockStyle.Bottom}

    Public Sub New()
        Me.Text = "工时方案" : Me.ClientSize = New Size(260, 300)
        Me.Controls.AddRange(New Control() {lst, btnOK})
        Dim items As New List(Of WorkTimeItem)
        WorkTimeConfiger.ReadConfig(items)
        ' The list is filled once, when the form is built.
        For Each m In items : lst.Items.Add(m.name) : Next
        AddHandler btnOK.Click, AddressOf OK_Click
    End Sub

    Protected Overridable Sub OK_Click(sender As Object, e As EventArgs)
        ' With nothing selected, the click does nothing and the dialog stays open.
        If lst.SelectedItem Is Nothing Then Exit Sub
        m_SelectName = CStr(lst.SelectedItem)
        Me.DialogResult = DialogResult.OK
    End Sub
End Class

''' <summary>Lists the saved work-time plans; the button deletes the selected one.</summary>
Public Class WorkTimeMag_Form
    Inherits WorkTimeItemSelect_Form

    Public Sub New()
        Me.btnOK.Text = "删除"
    End Sub

    Protected Overrides Sub OK_Click(sender As Object, e As EventArgs)
        If lst.SelectedItem Is Nothing Then Exit Sub
        Dim items As New List(Of WorkTimeItem)
        WorkTimeConfiger.ReadConfig(items)
        ' Every plan with the selected name is removed and the list is saved. The dialog stays
        ' open, so several plans can be deleted in one visit.
        items.RemoveAll(Function(m) m.name = CStr(lst.SelectedItem))
        WorkTimeConfiger.SaveConfig(items)
        lst.Items.Remove(lst.SelectedItem)
    End Sub
End Class
End Namespace
