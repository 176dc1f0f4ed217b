Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>More of 002's tool forms, driven in the shared stand-in host (past the licence gate).</summary>
<Collection("AddIn")>
Public Class Part002bTests
    Private ReadOnly f As AddInFixture

    Public Sub New(fixture As AddInFixture)
        f = fixture
    End Sub

    Private Shared Function Ctl(Of T)(frm As Object, name As String) As T
        Return CType(frm.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(frm), T)
    End Function

    Private Shared Sub SetRange(frm As Object, box As String, rng As Excel.Range)
        CallByName(Ctl(Of Object)(frm, box), "SetRange", CallType.Method, rng)
    End Sub

    <Fact>
    Public Sub MatchOneColWritesTheMatchedValues()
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
End Class
