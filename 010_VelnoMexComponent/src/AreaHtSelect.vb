''' <summary>
''' Derives three row bands from a worksheet's used range, which RangeHelper supplies with the
''' data-only flag: a header band at the top sized by b1's value, a tail band at the bottom sized by
''' b2's value, and the target band between them. Each Get*Range call recomputes the used range, so
''' the results follow the sheet's current content. Row positions are relative to the used range,
''' not to the sheet.
''' </summary>
Public Class AreaHtSelect

    Private Sub AreaSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
    End Sub

    Public Function GetUsedRange(ws As Microsoft.Office.Interop.Excel.Worksheet) As Microsoft.Office.Interop.Excel.Range
        GetUsedRange = RangeHelper.GetUsedRange(ws, Constant.GLB.onlyDataArea)
    End Function
    Public Function GetTargetRange(ws As Microsoft.Office.Interop.Excel.Worksheet) As Microsoft.Office.Interop.Excel.Range
        GetTargetRange = Nothing
        Dim i1 As Integer = Convert.ToInt32(Me.b1.Value)
        Dim i2 As Integer = Convert.ToInt32(Me.b2.Value)

        Dim r0 As Microsoft.Office.Interop.Excel.Range = RangeHelper.GetUsedRange(ws, Constant.GLB.onlyDataArea)


        ' At least one row must remain between the bands. For example, 10 used rows with 2 header
        ' rows and 1 tail row give rows 3 through 9, while 3 used rows give Nothing.
        If r0.Rows.Count > (i1 + i2) Then
            Return ws.Range(r0.Rows(i1 + 1), r0.Rows(r0.Rows.Count - i2))

        Else
            Return Nothing
        End If

    End Function

    Public Function hasHeader() As Boolean
        If Me.b1.Value >= 1 Then Return True
        Return False
    End Function

    Public Function GetHeaderRows() As Integer
        Return Me.b1.Value
    End Function

    Public Function GetHeaderRange(ws As Microsoft.Office.Interop.Excel.Worksheet) As Microsoft.Office.Interop.Excel.Range
        If hasHeader() = False Then Return Nothing
        Dim r0 As Microsoft.Office.Interop.Excel.Range = GetUsedRange(ws)
        Dim h1 As Integer = Me.b1.Value

        If h1 > r0.Rows.Count Then
            Return Nothing
        End If

        Return ws.Range(r0.Rows(1), r0.Rows(h1))
    End Function

    Public Function hasTail() As Boolean
        If Me.b2.Value >= 1 Then Return True
        Return False
    End Function

    Public Function GetTailRows() As Integer
        Return Me.b2.Value
    End Function

    Public Function GetTailRange(ws As Microsoft.Office.Interop.Excel.Worksheet) As Microsoft.Office.Interop.Excel.Range
        If hasTail() = False Then Return Nothing
        Dim r0 As Microsoft.Office.Interop.Excel.Range = GetUsedRange(ws)
        Dim h1 As Integer = Me.b2.Value

        If h1 > r0.Rows.Count Then
            Return Nothing
        End If

        ' With 10 used rows and 3 tail rows, the tail band starts at row 8 and ends at row 10.
        Dim rStart As Integer = r0.Rows.Count - h1 + 1
        Dim rEndd As Integer = r0.Rows.Count
        Return ws.Range(r0.Rows(rStart), r0.Rows(rEndd))
    End Function


End Class
