' Reorders an open workbook's visible worksheets through Excel interop. Callers fill the name list
' with ReadVisibleSheet, arrange it with one or more of the sort methods, then call DoSort to
' apply it. Each of those methods suppresses errors with On Error Resume Next.
Imports Microsoft.Office.Interop.Excel

Namespace Audit
Public Class SortWorksheet

    Private wb As Workbook = Nothing

    Private m_LShts As List(Of String) = New List(Of String)
    Public Sub New(_wb As Workbook)
        wb = _wb

    End Sub

    Public Sub ReadVisibleSheet()
        On Error Resume Next

        m_LShts.Clear()

        Dim ws As Worksheet
        For Each ws In wb.Worksheets
            If ws.Visible = XlSheetVisibility.xlSheetVisible Then
                m_LShts.Add(ws.Name)
            End If
        Next


    End Sub

    Public Sub SortByLetter()
        On Error Resume Next
        Dim tComp As StringComparer1 = New StringComparer1()
        m_LShts.Sort(tComp)

    End Sub

    ''' <summary>
    ''' 按智能排序
    ''' </summary>
    Public Sub SortBySmart()
        On Error Resume Next
        Dim tComp As StringComparer_Smart = New StringComparer_Smart()
        m_LShts.Sort(tComp)

    End Sub

    Public Sub SortReverse()
        On Error Resume Next

        m_LShts.Reverse()

    End Sub

    Public Function DoSort() As Boolean
        On Error Resume Next

        Dim i As Integer = 0
        Dim s1 As String = ""

        Dim s2 As String = ""

        Dim ws1 As Worksheet = Nothing
        Dim ws2 As Worksheet = Nothing

        If m_LShts.Count < 2 Then
            Return False
        End If
        ' Each sheet is moved directly after the one before it in the list, so the first sheet in
        ' the list is never moved itself. For sheets A, B, C and the list C, A, B: moving A after
        ' C gives B, C, A, then moving B after A gives C, A, B.
        For i = 0 To m_LShts.Count - 2
            s1 = m_LShts(i)
            s2 = m_LShts(i + 1)

            ws1 = wb.Worksheets(s1)
            ws2 = wb.Worksheets(s2)

            ws2.Move(, ws1)

        Next


        Return True

    End Function

End Class

End Namespace
