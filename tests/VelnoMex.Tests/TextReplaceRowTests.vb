Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>TextReplace's regex tab with a replacement range, past the licence gate.</summary>
<Collection("AddIn")>
Public Class TextReplaceRowTests
    Private ReadOnly f As AddInFixture

    Public Sub New(fixture As AddInFixture)
        f = fixture
    End Sub

    ''' <summary>With a replacement range, each row's match is replaced by the text on its own row.</summary>
    <Fact>
    Public Sub RegexTabTakesEachRowsReplacementFromTheRange()
        Dim ws = f.NewSheet("a1", "b2")
        ws.Range("B1").Value = "X" : ws.Range("B2").Value = "Y"
        Using frm As New Global.VelnoMex.TextReplace_Form()
            frm.Show()
            Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 5
            Ctl(Of TextBox)(frm, "tbRE").Text = "\d"
            Ctl(Of ComboBox)(frm, "cmbArea1").SelectedIndex = 1
            SetRange(frm, "tbRngFindRE", ws.Range("A1:A2"))
            SetRange(frm, "tbRngReplaceRE", ws.Range("B1:B2"))
            ClosingReports(Sub() Ctl(Of Button)(frm, "btnOkRE").PerformClick())
        End Using
        Assert.Equal("aX", CStr(ws.Range("A1").Value))
        Assert.Equal("bY", CStr(ws.Range("A2").Value))
    End Sub

    ''' <summary>The keyword tab with a replacement range: a blank replacement cell replaces its row's keyword by nothing, and the other rows still take theirs.</summary>
    <Fact>
    Public Sub KeywordTabReplacesByABlankRowAndGoesOn()
        Dim ws = f.NewSheet("a1", "b1", "c1")
        ws.Range("B1").Value = "X" : ws.Range("B3").Value = "Z"
        Using frm As New Global.VelnoMex.TextReplace_Form()
            frm.Show()
            Ctl(Of TabControl)(frm, "TabControl1").SelectedIndex = 4
            Ctl(Of ComboBox)(frm, "cmbKeyWord").Text = "1"
            Ctl(Of RadioButton)(frm, "rbAll").Checked = True
            Ctl(Of ComboBox)(frm, "cmbArea").SelectedIndex = 1
            SetRange(frm, "tbRngFindType", ws.Range("A1:A3"))
            SetRange(frm, "txtRngReplace", ws.Range("B1:B3"))
            ClosingReports(Sub() Ctl(Of Button)(frm, "btnOkType").PerformClick())
        End Using
        Assert.Equal({"aX", "b", "cZ"}, {CStr(ws.Range("A1").Value), CStr(ws.Range("A2").Value), CStr(ws.Range("A3").Value)})
    End Sub
End Class
