Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>More of 002's tool forms, driven in the shared stand-in host (past the licence gate).</summary>
<Collection("AddIn")>
Public Class MatchOneColAndMatchColsTests
    ''' <summary>
    ''' Shared fixture injected by xUnit.
    ''' </summary>
    Private ReadOnly f As AddInFixture

    Public Sub New(fixture As AddInFixture)
        f = fixture
    End Sub

    <Fact>
    Public Sub MatchOneColWritesTheMatchedValues()
        ' Worked case: A1:A3 holds b, x, a, and the source pairs are a→1 and b→2. B1 gets 2, B2
        ' stays empty because x has no match, and B3 gets 1.
        Dim ws = f.NewSheet("b", "x", "a")
        ws.Range("D1").Value = "a" : ws.Range("E1").Value = 1
        ws.Range("D2").Value = "b" : ws.Range("E2").Value = 2
        Using frm As New Global.VelnoMex.MatchOneCol_Form()
            frm.Show()
            SetRange(frm, "txtRngCondDes", ws.Range("A1:A3"))
            SetRange(frm, "txtRngCondSource", ws.Range("D1:D2"))
            SetRange(frm, "txtRngData", ws.Range("E1:E2"))
            SetRange(frm, "txtRngRlt", ws.Range("B1:B3"))
            Ctl(Of Button)(frm, "btnOk").PerformClick()
        End Using
        Assert.Equal(2.0, CDbl(ws.Range("B1").Value))
        Assert.True(String.IsNullOrEmpty(CStr(ws.Range("B2").Value)))
        Assert.Equal(1.0, CDbl(ws.Range("B3").Value))
    End Sub

    <Fact>
    Public Sub MatchColsMatchesOnAllListedConditions()
        ' Both conditions must hold on the same source row. Row 1 (a, 1) skips E1 because F1 is 2
        ' and takes E3/F3, giving z. Row 2 (a, 2) takes row 1, giving x. Row 3 (b, 1) takes row 2,
        ' giving y.
        Dim ws = f.NewSheet("a", "a", "b")
        ws.Range("B1").Value = 1 : ws.Range("B2").Value = 2 : ws.Range("B3").Value = 1
        ws.Range("E1").Value = "a" : ws.Range("F1").Value = 2 : ws.Range("G1").Value = "x"
        ws.Range("E2").Value = "b" : ws.Range("F2").Value = 1 : ws.Range("G2").Value = "y"
        ws.Range("E3").Value = "a" : ws.Range("F3").Value = 1 : ws.Range("G3").Value = "z"
        Using frm As New Global.VelnoMex.MatchCols_Form()
            frm.Show()
            Ctl(Of TabControl)(frm, "tabMultiFind").SelectedIndex = 1
            For Each p In {({"A1:A3", "E1:E3"}), ({"B1:B3", "F1:F3"})}
                ' The two boxes are refilled before each add, so the first condition pairs A with
                ' E and the second pairs B with F.
                SetRange(frm, "txtCondRng1", ws.Range(p(0)))
                SetRange(frm, "txtCondSourceRng1", ws.Range(p(1)))
                Ctl(Of Button)(frm, "BtnAddConditon").PerformClick()
            Next
            SetRange(frm, "txtDataRng1", ws.Range("G1:G3"))
            SetRange(frm, "txtRltRng1", ws.Range("C1:C3"))
            Ctl(Of Button)(frm, "btnOk1").PerformClick()
        End Using
        Assert.Equal("z", CStr(ws.Range("C1").Value))
        Assert.Equal("x", CStr(ws.Range("C2").Value))
        Assert.Equal("y", CStr(ws.Range("C3").Value))
    End Sub
End Class
