Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>002's GetTargetText_Form: each tab's extraction run on a workbook, result cells answered in B1.</summary>
<Collection("AddIn")>
Public Class GetTargetTextTests
    Private ReadOnly f As AddInFixture

    Public Sub New(fixture As AddInFixture)
        f = fixture
    End Sub

    ''' <summary>Opens the form on its tab, lets set() fill it, clicks the tab's OK with the result range
    ''' answered B1 and any report box closed.</summary>
    Private Shared Sub RunTab(tab As Integer, ok As String, [set] As Action(Of Global.VelnoMex.GetTargetText_Form))
        ' Every input box is answered B1, the top of the result column.
        Excel.ApplicationClass.InputBoxHandler = Function(p As String, t As String, d As String) "B1"
        Try
            Using frm As New Global.VelnoMex.GetTargetText_Form()
                frm.Show()
                Ctl(Of TabControl)(frm, "tabMain").SelectedIndex = tab
                ' set() runs after the tab is selected, so it fills that tab's controls.
                [set](frm)
                ' Report boxes are closed so the click returns.
                ClosingReports(Sub() Ctl(Of Button)(frm, ok).PerformClick())
            End Using
        Finally
            Excel.ApplicationClass.InputBoxHandler = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub ByTypeTakesTheNthRunOfLetters()
        Dim ws = f.NewSheet("ab12cd34", "x9")
        RunTab(0, "btnTypeOk", Sub(frm)
                                   SetRange(frm, "txtTypeRng", ws.Range("A1:A2"))
                                   Ctl(Of ComboBox)(frm, "cmbType1").SelectedIndex = 1
                                   Ctl(Of NumericUpDown)(frm, "nb1").Value = 2
                               End Sub)
        ' Option 1 with count 2 takes the second run of letters: "ab12cd34" gives "cd"; "x9" has
        ' one run only, so its result cell B2 stays empty.
        Assert.Equal("cd", CStr(ws.Range("B1").Value))
        Assert.Equal("", CStr(ws.Range("B2").Value) & "")
    End Sub

    <Fact>
    Public Sub StartEndCutsBetweenTheMarks()
        Dim ws = f.NewSheet("ab, cd; ef")
        RunTab(1, "btnTypeOk1", Sub(frm)
                                    SetRange(frm, "txtRngType2", ws.Range("A1"))
                                    ' With the tab's other settings at their defaults, an end
                                    ' value of 2 gives "cd" from "ab, cd; ef".
                                    Ctl(Of NumericUpDown)(frm, "nbE1").Value = 2
                                End Sub)
        Assert.Equal("cd", CStr(ws.Range("B1").Value))
    End Sub

    <Fact>
    Public Sub SeparatorTakesEveryTextBetweenTheKeywords()
        Dim ws = f.NewSheet("a[x]b[y]")
        RunTab(2, "btnSepOk", Sub(frm)
                                  SetRange(frm, "txtRngSep", ws.Range("A1"))
                                  Ctl(Of TextBox)(frm, "txtStart").Text = "["
                                  Ctl(Of TextBox)(frm, "txtEnd").Text = "]"
                              End Sub)
        ' Every text between "[" and "]" is taken, joined with a comma: "x" and "y" give "x,y".
        Assert.Equal("x,y", CStr(ws.Range("B1").Value))
    End Sub

    <Fact>
    Public Sub FontKeepsOnlyTheBoldCells()
        Dim ws = f.NewSheet("abc", "xyz")
        ws.Range("A1").Font.Bold = True
        RunTab(3, "btnFontOk", Sub(frm)
                                   SetRange(frm, "txtRngFont", ws.Range("A1:A2"))
                                   Ctl(Of CheckBox)(frm, "ckBold").Checked = True
                               End Sub)
        Assert.Equal("abc", CStr(ws.Range("B1").Value))
        ' A2 is not bold, so its result cell stays empty.
        Assert.Equal("", CStr(ws.Range("B2").Value) & "")
    End Sub

    <Fact>
    Public Sub KeyListsTheKeywordsEachCellHolds()
        Dim ws = f.NewSheet("red apple", "green pear")
        ws.Range("C1").Value = "apple" : ws.Range("C2").Value = "pear" : ws.Range("C3").Value = "red"
        RunTab(4, "btnKeyOk", Sub(frm)
                                  SetRange(frm, "txtRngKey", ws.Range("A1:A2"))
                                  SetRange(frm, "txtRngFindKey", ws.Range("C1:C3"))
                              End Sub)
        ' "red apple" holds both "apple" and "red"; they are listed in the order of the keyword
        ' range (C1 before C3), not as they appear in the text.
        Assert.Equal("apple,red", CStr(ws.Range("B1").Value))
        Assert.Equal("pear", CStr(ws.Range("B2").Value))
    End Sub
End Class
