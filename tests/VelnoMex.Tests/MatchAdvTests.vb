Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>002's column-matching form (MatchColsAdv) and MatchCols' cross lookup, driven in the shared stand-in host.</summary>
<Collection("AddIn")>
Public Class MatchAdvTests
    ''' <summary>
    ''' Shared fixture injected by xUnit; NewSheet creates the test sheets through it.
    ''' </summary>
    Private ReadOnly f As AddInFixture

    Public Sub New(fixture As AddInFixture)
        f = fixture
    End Sub

    ''' <summary>
    ''' Calls a non-public instance handler by name with a Nothing sender, so the form runs its
    ''' reaction to an event without the event firing. If no method has that name, GetMethod returns
    ''' Nothing and Invoke throws.
    ''' </summary>
    Private Shared Sub Raise(frm As Object, handler As String, e As EventArgs)
        frm.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {Nothing, e})
    End Sub

    ''' <summary>Clicks, answering any modal box that shows (the settings dialog through answer, report boxes closed).</summary>
    Private Shared Sub ClickAnswering(btn As Button, Optional answer As Action(Of Form) = Nothing)
        ' A WinForms timer ticks on the UI thread, and a modal dialog's own message loop keeps it
        ' ticking. So this runs every 200 ms even while PerformClick is blocked inside ShowDialog.
        ' Each modal form is passed to answer when it is a MatchSet_Form and answer was given;
        ' otherwise it is closed.
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                        If answer IsNot Nothing AndAlso box.GetType().Name = "MatchSet_Form" Then answer(box) Else box.Close()
                                    Next
                                End Sub
        closer.Start()
        btn.PerformClick()
        ' The timer stops only after the click has returned, so it cannot close the dialogs of a
        ' later step.
        closer.Stop()
    End Sub

    ''' <summary>A book whose first sheet holds names and an empty age column and whose second sheet holds names and ages.</summary>
    Private Function NewBook() As Excel.Worksheet()
        ' The current sheet's names are a, b, c, and the source has b→2 and A→1. The expected
        ' column B of 1, 2, blank therefore needs "a" to match "A" regardless of case, while "c"
        ' finds nothing.
        Dim cur = f.NewSheet("Name", "a", "b", "c")
        cur.Range("B1").Value = "Age"
        Dim wb = CType(cur.Parent, Excel.Workbook)
        Dim src As Excel.Worksheet = wb.Worksheets.Add(After:=cur)
        src.Range("A1").Value = "Name" : src.Range("B1").Value = "Age"
        src.Range("A2").Value = "b" : src.Range("B2").Value = 2
        src.Range("A3").Value = "A" : src.Range("B3").Value = 1
        ' Adding the source sheet changed the active sheet, so the name sheet is made active again
        ' before a form reads the current sheet.
        cur.Activate()
        Return {cur, src}
    End Function

    <Fact>
    Public Sub MatchColsAdvFillsTheChosenColumnByTheKeyColumn()
        Dim ws = NewBook()
        Using frm As New Global.VelnoMex.MatchColsAdv_Form()
            frm.Show()
            Dim wb = CType(ws(1).Parent, Excel.Workbook)
            ' The source box is given the workbook's full path, its name and the source sheet's
            ' name. Because the change handler is then raised by hand, the form loads that sheet's
            ' columns into ckLstSrc.
            CallByName(Ctl(Of Object)(frm, "txtSrcWs"), "init", CallType.Method, wb.FullName, wb.Name, ws(1).Name)
            Raise(frm, "txtSrcWs_SheetChanged", EventArgs.Empty)
            Dim src = Ctl(Of CheckedListBox)(frm, "ckLstSrc"), cur = Ctl(Of CheckedListBox)(frm, "ckLstCur")
            ' Row 1 pairs the names and becomes the key; row 2 brings the ages into column B.
            src.SetItemChecked(0, True) : cur.SetItemChecked(0, True)
            ' The preview cell click comes between the two pairings, so it acts on the first pair
            ' only; the second pair is ticked afterwards.
            Raise(frm, "dgvPre_CellClick", New DataGridViewCellEventArgs(0, 0))
            src.SetItemChecked(1, True) : cur.SetItemChecked(1, True)
            ClickAnswering(Ctl(Of Button)(frm, "btnSingleOk"))
        End Using
        ' Appending "" turns an empty cell into "", so B4 compares equal to "" instead of failing
        ' on Nothing.
        Assert.Equal({"1", "2", ""}, {"B2", "B3", "B4"}.Select(Function(a) CStr(ws(0).Range(a).Value) & "").ToArray())
    End Sub

    <Fact>
    Public Sub MatchColsAdvMatchesSheetsByTheSetPairs()
        Dim ws = NewBook()
        Using frm As New Global.VelnoMex.MatchColsAdv_Form()
            frm.Show()
            ' Tab 1 matches whole sheets through the settings dialog instead of the checked lists
            ' of tab 0.
            Ctl(Of TabControl)(frm, "tbAdvCondLookup").SelectedIndex = 1
            Ctl(Of NumericUpDown)(frm, "nbCurWs1").Value = 1
            Ctl(Of NumericUpDown)(frm, "nbDataSrc1").Value = 1
            ' The source sheet is passed as a Worksheet object here, not as names as in the first
            ' test.
            CallByName(Ctl(Of Object)(frm, "txtSrcSheets"), "Init", CallType.Method, ws(1))
            ' In the settings, by column letter: A to A is the key, B to B is filled.
            ClickAnswering(Ctl(Of Button)(frm, "btnSet"),
                           Sub(d)
                               Dim s = Ctl(Of CheckedListBox)(d, "CheckedListSrc1"), c = Ctl(Of CheckedListBox)(d, "CheckedListCur1")
                               ' For each pair, the same index is ticked in both lists before the
                               ' button is clicked, so the button sees exactly that pair checked.
                               ' Index 0 is column A and index 1 is column B.
                               For Each p In {({0, "btnSearch"}), ({1, "btnReplace"})}
                                   s.SetItemChecked(CInt(p(0)), True) : c.SetItemChecked(CInt(p(0)), True)
                                   Ctl(Of Button)(d, CStr(p(1))).PerformClick()
                               Next
                               Ctl(Of Button)(d, "btnOK").PerformClick()
                           End Sub)
            ' btnMultiOk runs the match; any report box it shows is closed by the timer.
            ClickAnswering(Ctl(Of Button)(frm, "btnMultiOk"))
        End Using
        ' The same outcome as the single-sheet test: a→1 and b→2 regardless of case, and c left
        ' blank.
        Assert.Equal({"1", "2", ""}, {"B2", "B3", "B4"}.Select(Function(a) CStr(ws(0).Range(a).Value) & "").ToArray())
    End Sub

    <Fact>
    Public Sub MatchColsAdvBatchLooksUpWithinEachSheet()
        ' Keys and values share one sheet. D2 "a" is found at A3, so E2 takes B3 = 1. D3 "b" is
        ' found at A2, giving 2. D4 "c" has no match, so E4 stays blank.
        Dim ws = f.NewSheet("Name", "b", "a")
        ws.Range("B1").Value = "Age" : ws.Range("B2").Value = 2 : ws.Range("B3").Value = 1
        ws.Range("D1").Value = "Who" : ws.Range("D2").Value = "a" : ws.Range("D3").Value = "b" : ws.Range("D4").Value = "c"
        ws.Range("E1").Value = "Age"
        Using frm As New Global.VelnoMex.MatchColsAdv_Form()
            frm.Show()
            Ctl(Of TabControl)(frm, "tbAdvCondLookup").SelectedIndex = 2
            Ctl(Of NumericUpDown)(frm, "nbCurWs2").Value = 1
            Ctl(Of NumericUpDown)(frm, "nbDataSrc2").Value = 1
            ' By column letter: A to D is the key, B fills E.
            ClickAnswering(Ctl(Of Button)(frm, "btnBatchSet"),
                           Sub(d)
                               ' A list index is the column number minus one: 0/3 are columns A/D
                               ' (the key) and 1/4 are columns B/E (the filled pair).
                               For Each p In {({0, 3, "btnSearch"}), ({1, 4, "btnReplace"})}
                                   Ctl(Of CheckedListBox)(d, "CheckedListSrc1").SetItemChecked(CInt(p(0)), True)
                                   Ctl(Of CheckedListBox)(d, "CheckedListCur1").SetItemChecked(CInt(p(1)), True)
                                   Ctl(Of Button)(d, CStr(p(2))).PerformClick()
                               Next
                               Ctl(Of Button)(d, "btnOK").PerformClick()
                           End Sub)
            ClickAnswering(Ctl(Of Button)(frm, "btnBatchOk"))
        End Using
        ' D2 is checked as well, to show that the key column itself is left unchanged.
        Assert.Equal({"1", "2", "", "a"}, {"E2", "E3", "E4", "D2"}.Select(Function(a) CStr(ws.Range(a).Value) & "").ToArray())
    End Sub

    <Fact>
    Public Sub MatchColsCrossLookupTakesTheRowAndColumnKeys()
        ' The row keys in A2:A3 are r2, r1 and the column keys in B1:C1 are c2, c1, both in
        ' reverse of the table's order. So B2 (r2, c2) must be 22, C2 (r2, c1) 21, B3 (r1, c2) 12
        ' and C3 (r1, c1) 11, found by key and not by position.
        Dim ws = f.NewSheet("", "r2", "r1")
        ws.Range("B1").Value = "c2" : ws.Range("C1").Value = "c1"
        ws.Range("F1").Value = "c1" : ws.Range("G1").Value = "c2"
        ws.Range("E2").Value = "r1" : ws.Range("F2").Value = 11 : ws.Range("G2").Value = 12
        ws.Range("E3").Value = "r2" : ws.Range("F3").Value = 21 : ws.Range("G3").Value = 22
        Using frm As New Global.VelnoMex.MatchCols_Form()
            frm.Show()
            Ctl(Of TabControl)(frm, "tabMultiFind").SelectedIndex = 2
            For Each p In {({"tbRngRowCond", "A2:A3"}), ({"tbRngColCond", "B1:C1"}), ({"tbRngRowCondArea", "E2:E3"}),
                           ({"tbRngColCondArea", "F1:G1"}), ({"tbRngDataArea", "F2:G3"}), ({"tbRngRltArea", "B2:C3"})}
                ' SetRange is called late-bound by name on each range box. The pairs give, in
                ' order: the row and column keys to look up, the table's row and column headers,
                ' its data, and where the results go.
                CallByName(Ctl(Of Object)(frm, p(0)), "SetRange", CallType.Method, ws.Range(p(1)))
            Next
            Ctl(Of Button)(frm, "btnOk2").PerformClick()
        End Using
        ' The cell values are read as Double, so the numbers written back are compared as numbers.
        Assert.Equal({22.0, 21.0, 12.0, 11.0}, {"B2", "C2", "B3", "C3"}.Select(Function(a) CDbl(ws.Range(a).Value)).ToArray())
    End Sub
End Class
