Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>002's work-hour form and view tools, driven in the shared stand-in host (past the licence gate).</summary>
<Collection("AddIn")>
Public Class WorkViewTests
    Private ReadOnly f As AddInFixture

    Public Sub New(fixture As AddInFixture)
        f = fixture
    End Sub

    <Fact>
    Public Sub WorkHourCountsHoursOfEachRecordAndPerson()
        Dim ws = f.NewSheet("姓名", "a", "a", "b")
        ws.Range("B1:C1").Value = New Object(,) {{"开始", "结束"}}
        ws.Range("B2:C4").Value = New Object(,) {{"2026-01-05 08:00", "2026-01-05 11:30"}, {"2026-01-05 13:00", "2026-01-05 17:00"}, {"x", "2026-01-05 17:00"}}
        Dim wb As Excel.Workbook = ws.Parent
        Using frm As New Global.VelnoMex.WorkHour_Form()
            frm.Show()
            Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 1
            Ctl(Of TextBox)(frm, "TextBox9").Text = "上午"
            Ctl(Of TextBox)(frm, "TextBox7").Text = "08:00"
            Ctl(Of TextBox)(frm, "TextBox8").Text = "12:00"
            Ctl(Of Button)(frm, "Button6").PerformClick()
            SetRange(frm, "Textbox_rng2", ws.Range("A1"))
            SetRange(frm, "Textbox_rng3", ws.Range("B1"))
            SetRange(frm, "Textbox_rng4", ws.Range("C1"))
            Ctl(Of Button)(frm, "Button5").PerformClick()
        End Using
        Assert.Equal(3, wb.Worksheets.Count)
        Dim detail As Excel.Worksheet = wb.Worksheets(3), sums As Excel.Worksheet = wb.Worksheets(2)
        Assert.Equal({3.5, 4.0}, {CDbl(detail.Range("D2").Value), CDbl(detail.Range("D3").Value)})
        Assert.NotEqual("", CStr(detail.Range("G4").Value))
        Assert.Equal({"a", "b"}, {CStr(sums.Range("A2").Value), CStr(sums.Range("A3").Value)})
        Assert.Equal(7.5, CDbl(sums.Range("B2").Value))
    End Sub

    ''' <summary>A record with no end time is marked as an error and one with no name is summed under a blank name; the others are still counted.</summary>
    <Fact>
    Public Sub WorkHourMarksRecordsWithBlankCells()
        Dim ws = f.NewSheet("姓名", "a", "a", Nothing)
        ws.Range("B1:C1").Value = New Object(,) {{"开始", "结束"}}
        ws.Range("B2:C4").Value = New Object(,) {{"2026-01-05 08:00", "2026-01-05 11:30"}, {"2026-01-05 13:00", Nothing}, {"2026-01-05 09:00", "2026-01-05 17:00"}}
        Dim wb As Excel.Workbook = ws.Parent
        Using frm As New Global.VelnoMex.WorkHour_Form()
            frm.Show()
            Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 1
            Ctl(Of TextBox)(frm, "TextBox9").Text = "上午"
            Ctl(Of TextBox)(frm, "TextBox7").Text = "08:00"
            Ctl(Of TextBox)(frm, "TextBox8").Text = "12:00"
            Ctl(Of Button)(frm, "Button6").PerformClick()
            SetRange(frm, "Textbox_rng2", ws.Range("A1"))
            SetRange(frm, "Textbox_rng3", ws.Range("B1"))
            SetRange(frm, "Textbox_rng4", ws.Range("C1"))
            Ctl(Of Button)(frm, "Button5").PerformClick()
        End Using
        Assert.Equal(3, wb.Worksheets.Count)
        Dim detail As Excel.Worksheet = wb.Worksheets(3), sums As Excel.Worksheet = wb.Worksheets(2)
        Assert.Equal({3.5, 8.0}, {CDbl(detail.Range("D2").Value), CDbl(detail.Range("D4").Value)})
        Assert.NotEqual("", CStr(detail.Range("G3").Value))
        Assert.Equal(8.0, CDbl(sums.Range("B3").Value))
    End Sub

    <Fact>
    Public Sub WorkHourPairsEachPersonsClockRecords()
        Dim ws = f.NewSheet("姓名", "b", "a", "a")
        ws.Range("B1:C4").Value = New Object(,) {{"日期", "时间"}, {"2026-01-05", "09:00"}, {"2026-01-05", "12:30"}, {"2026-01-05", "08:00"}}
        Dim wb As Excel.Workbook = ws.Parent
        Using frm As New Global.VelnoMex.WorkHour_Form()
            frm.Show()
            SetRange(frm, "TR11", ws.Range("A1:C4"))
            Ctl(Of Button)(frm, "Button4").PerformClick()
        End Using
        Dim res As Excel.Worksheet = wb.Worksheets(2)
        ' The copy is sorted by name and time; a's two records make one pair, b's single record none.
        Assert.Equal({"a", Nothing, Nothing}, {CStr(res.Range("D2").Value), CStr(res.Range("D3").Value), CStr(res.Range("D4").Value)})
        Assert.Equal(4.5, CDbl(res.Range("F2").Value))
        Assert.Equal("b", CStr(ws.Range("A2").Value))
    End Sub

    ''' <summary>Name, start and end columns not side by side: the times are read from the chosen columns.</summary>
    <Fact>
    Public Sub WorkHourReadsColumnsThatAreNotSideBySide()
        Dim ws = f.NewSheet("姓名", "a")
        ws.Range("B1:D2").Value = New Object(,) {{"开始", "备注", "结束"}, {"2026-01-05 08:00", "x", "2026-01-05 11:30"}}
        Using frm As New Global.VelnoMex.WorkHour_Form()
            frm.Show()
            Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 1
            Ctl(Of TextBox)(frm, "TextBox9").Text = "上午"
            Ctl(Of TextBox)(frm, "TextBox7").Text = "08:00"
            Ctl(Of TextBox)(frm, "TextBox8").Text = "12:00"
            Ctl(Of Button)(frm, "Button6").PerformClick()
            SetRange(frm, "Textbox_rng2", ws.Range("A1"))
            SetRange(frm, "Textbox_rng3", ws.Range("B1"))
            SetRange(frm, "Textbox_rng4", ws.Range("D1"))
            Ctl(Of Button)(frm, "Button5").PerformClick()
        End Using
        Assert.Equal(3.5, CDbl(CType(ws.Parent, Excel.Workbook).Worksheets(3).Range("D2").Value))
    End Sub

    ''' <summary>The start/end tab with start and end columns not side by side: the end time is read from the end column.</summary>
    <Fact>
    Public Sub WorkHourStartEndReadsColumnsThatAreNotSideBySide()
        Dim ws = f.NewSheet("开始", "2026-01-05 08:00")
        ws.Range("B1:C2").Value = New Object(,) {{"备注", "结束"}, {"x", "2026-01-05 11:30"}}
        Using frm As New Global.VelnoMex.WorkHour_Form()
            frm.Show()
            Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 2
            Ctl(Of ListView)(frm, "ListView4").Items.Add(New ListViewItem({"上午", "08:00", "12:00", ""}))
            SetRange(frm, "Textbox_rng5", ws.Range("A1"))
            SetRange(frm, "Textbox_rng1", ws.Range("C1"))
            Ctl(Of Button)(frm, "Button11").PerformClick()
        End Using
        Assert.Equal(3.5, CDbl(CType(ws.Parent, Excel.Workbook).Worksheets(2).Range("C2").Value))
    End Sub

    ''' <summary>The start/end tab's 计算 with no ranges given only says so: Excel keeps updating its screen.</summary>
    <Fact>
    Public Sub WorkHourStartEndWithoutRangesLeavesTheScreenUpdating()
        f.NewSheet("开始", "2026-01-05 08:00")
        Try
            Using frm As New Global.VelnoMex.WorkHour_Form()
                frm.Show()
                Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 2
                ClosingReports(Sub() Ctl(Of Button)(frm, "Button11").PerformClick())
            End Using
            Assert.True(f.App.ScreenUpdating)
        Finally
            f.App.ScreenUpdating = True
        End Try
    End Sub

    ''' <summary>The start/end tab's 计算 on a book whose structure is protected cannot add its sheet: the error comes out and Excel keeps updating its screen.</summary>
    <Fact>
    Public Sub WorkHourStartEndFailingToWriteLeavesTheScreenUpdating()
        Dim ws = f.NewSheet("开始", "2026-01-05 08:00")
        ws.Range("B1:B2").Value = New Object(,) {{"结束"}, {"2026-01-05 11:30"}}
        CType(ws.Parent, Excel.Workbook).Protect(Structure:=True)
        Try
            Using frm As New Global.VelnoMex.WorkHour_Form()
                frm.Show()
                Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 2
                Ctl(Of ListView)(frm, "ListView4").Items.Add(New ListViewItem({"上午", "08:00", "12:00", ""}))
                SetRange(frm, "Textbox_rng5", ws.Range("A1"))
                SetRange(frm, "Textbox_rng1", ws.Range("B1"))
                Assert.ThrowsAny(Of Exception)(Sub() Ctl(Of Button)(frm, "Button11").PerformClick())
            End Using
            Assert.True(f.App.ScreenUpdating)
        Finally
            f.App.ScreenUpdating = True
        End Try
    End Sub

    <Fact>
    Public Sub SelectSameTextSelectsTheCellsHoldingTheText()
        Dim ws = f.NewSheet("a", "b", "a")
        Excel.ApplicationClass.InputBoxHandler = Function(p As String, t As String, d As String) "a"
        Try
            ClosingReports(Sub() Global.VelnoMex.ViewToolGroup.SelectSameText())
        Finally
            Excel.ApplicationClass.InputBoxHandler = Nothing
        End Try
        Assert.Equal("$A$1,$A$3", CType(f.App.Selection, Excel.Range).Address)
    End Sub

    <Fact>
    Public Sub ViewToolsHideAroundAndLockTheSelection()
        Dim ws = f.NewSheet("a", "b", "c", "d")
        ' A saved book: the tools back the book up first, and ask where to save an unsaved one.
        CType(ws.Parent, Excel.Workbook).SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), "WorkView_ViewTools.xlsx"))
        ws.Range("B2:C3").Select()
        Global.VelnoMex.ViewToolGroup.AreaHideOtherAct()
        Assert.Equal({True, False, False, True}, {CBool(ws.Rows(1).Hidden), CBool(ws.Rows(2).Hidden), CBool(ws.Rows(3).Hidden), CBool(ws.Rows(4).Hidden)})
        Assert.Equal({True, False, True}, {CBool(ws.Columns(1).Hidden), CBool(ws.Columns(2).Hidden), CBool(ws.Columns(4).Hidden)})
        Global.VelnoMex.ViewToolGroup.AreaUnhideAct()
        Assert.False(CBool(ws.Rows(1).Hidden))
        Global.VelnoMex.ViewToolGroup.AreaLock()
        Assert.True(ws.ProtectContents)
        Assert.Equal({True, False}, {CBool(ws.Range("B2").Locked), CBool(ws.Range("A1").Locked)})
        ws.Unprotect()
    End Sub

    ''' <summary>A record over days counts its first day from the start, its last day up to the end and the whole plan of each workday between.</summary>
    <Fact>
    Public Sub WorkHourCountsRecordsThatRunOverDays()
        Dim ws = f.NewSheet("姓名", "a", "a")
        ws.Range("B1:C1").Value = New Object(,) {{"开始", "结束"}}
        ' 2026-01-05 is a Monday: the first record ends the next day, the second two days later.
        ws.Range("B2:C3").Value = New Object(,) {{"2026-01-05 10:00", "2026-01-06 11:00"}, {"2026-01-05 10:00", "2026-01-07 11:00"}}
        Dim wb As Excel.Workbook = ws.Parent
        Using frm As New Global.VelnoMex.WorkHour_Form()
            frm.Show()
            Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 1
            Ctl(Of TextBox)(frm, "TextBox9").Text = "上午"
            Ctl(Of TextBox)(frm, "TextBox7").Text = "08:00"
            Ctl(Of TextBox)(frm, "TextBox8").Text = "12:00"
            Ctl(Of Button)(frm, "Button6").PerformClick()
            SetRange(frm, "Textbox_rng2", ws.Range("A1"))
            SetRange(frm, "Textbox_rng3", ws.Range("B1"))
            SetRange(frm, "Textbox_rng4", ws.Range("C1"))
            Ctl(Of Button)(frm, "Button5").PerformClick()
        End Using
        Dim detail As Excel.Worksheet = wb.Worksheets(3)
        ' 10:00-12:00 on the first day, 08:00-11:00 on the last, and 4 hours for the Tuesday between.
        Assert.Equal({5.0, 9.0}, {CDbl(detail.Range("D2").Value), CDbl(detail.Range("D3").Value)})
    End Sub
End Class
