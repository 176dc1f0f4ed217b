' Shared helpers for driving Excel through COM interop. WorkBookHelper gives grid limits by file
' type and finds workbooks open in GLB.xlApp by name or full path. WorkSheetHelper finds, adds,
' copies, names and deletes worksheets. Sheet names are made legal by stripping forbidden
' characters and cutting to 31 characters, then made unique with a numbered suffix checked against
' existing sheets. Adding or copying to the end either anchors on GetLastSheet to skip hidden
' sheets, or briefly unhides the final sheet and restores its visibility afterwards; most lookups
' swallow COM errors and return Nothing, False or a partial list.
Imports VelnoMex.Constant
Imports Microsoft.Office.Interop

Namespace VelnoMex.Utils
Public Class WorkBookHelper

    ''' <summary>
    ''' Row limit of the worksheet grid for the file: a path ending in XlsExt, compared
    ''' case-insensitively, gets the older 65536-row grid, and any other path gets 1048576 rows.
    ''' </summary>
    Public Shared Function GetMaxRows(fp As String) As Integer
        If fp.EndsWith(XlsExt, StringComparison.OrdinalIgnoreCase) Then
            Return 65536
        Else
            Return 1048576
        End If
    End Function

    ''' <summary>
    ''' Column counterpart of GetMaxRows: 256 columns for a path ending in XlsExt, otherwise 16384.
    ''' </summary>
    Public Shared Function GetMaxCols(fp As String) As Integer
        If fp.EndsWith(XlsExt, StringComparison.OrdinalIgnoreCase) Then
            Return 256
        Else
            Return 16384
        End If
    End Function

    ''' <summary>The 1-based column, within rng, of the first cell of rng's first row whose text is txt; 0 when none.</summary>
    Public Shared Function GetRelativeNumFromString(rng As Excel.Range, txt As String) As Integer
        For i As Integer = 1 To rng.Columns.Count
            ' Text is the cell's displayed string, so a formatted number matches its shown form,
            ' such as "1,000", rather than its stored value.
            If CStr(rng.Cells(1, i).Text) = txt Then Return i
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Exact name match over every open workbook. Because of On Error Resume Next, a COM failure
    ''' leaves the result as Nothing instead of raising.
    ''' </summary>
    Public Shared Function GetTargetWbName(ByVal wbName As String) As Excel.Workbook
        On Error Resume Next
        Dim t As Excel.Workbook = Nothing
        For Each i In GLB.xlApp.Workbooks
            If i.Name = wbName Then
                t = i
                Exit For
            End If
        Next
        Return t
    End Function

    ''' <summary>
    ''' Same search as GetTargetWbName, but FullName includes the folder path, so two open workbooks
    ''' with the same file name can be told apart.
    ''' </summary>
    Public Shared Function GetTargetWbFullName(ByVal wbFullName As String) As Excel.Workbook
        On Error Resume Next
        Dim t As Excel.Workbook = Nothing
        For Each i As Excel.Workbook In GLB.xlApp.Workbooks
            If i.FullName = wbFullName Then
                t = i
                Exit For
            End If
        Next
        Return t
    End Function
End Class

Public Class WorkSheetHelper
    ''' <summary>
    ''' Only ws's parent workbook is used. With ignoreHiddenSheet the scan runs from the end and
    ''' returns the rightmost visible sheet, or Nothing when every sheet is hidden; otherwise the
    ''' very last sheet, hidden or not.
    ''' </summary>
    Public Shared Function GetLastSheet(ws As Excel.Worksheet, Optional ignoreHiddenSheet As Boolean = False) As Excel.Worksheet
        If ws Is Nothing Then
            Return Nothing
        End If
        Dim wb As Excel.Workbook = ws.Parent
        Dim t As Excel.Worksheet = Nothing
        If ignoreHiddenSheet Then
            Dim n As Integer = wb.Worksheets.Count
            For j = n To 1 Step -1
                If wb.Worksheets(j).Visible = Excel.XlSheetVisibility.xlSheetVisible Then
                    t = wb.Worksheets(j)
                    Exit For
                End If
            Next
        Else
            t = wb.Worksheets(wb.Worksheets.Count)
        End If
        Return t
    End Function

    Public Shared Function AddNewSheetToEndAndGetIt(ws As Excel.Worksheet, Optional ignoreHiddenSheet As Boolean = False) As Excel.Worksheet
        If ws Is Nothing Then
            Return Nothing
        End If
        Dim t As Excel.Worksheet = Nothing
        Dim e As Excel.Worksheet = Nothing
        Dim wb As Excel.Workbook = ws.Parent
        If ignoreHiddenSheet Then '考虑已有隐藏的sheet,要加到最后一个可见的sheet后，保证ws是最后一个可见的sheet
            t = GetLastSheet(ws, True)
            e = wb.Worksheets.Add(, t, , )
        Else
            ' The last sheet is made visible for the Add and then set back to its saved state t1,
            ' so a hidden or very hidden last sheet keeps that state.
            t = wb.Worksheets(wb.Worksheets.Count)
            Dim t1 As Excel.XlSheetVisibility = t.Visible
            If t1 = Excel.XlSheetVisibility.xlSheetHidden OrElse t1 = Excel.XlSheetVisibility.xlSheetVeryHidden Then
                t.Visible = Excel.XlSheetVisibility.xlSheetVisible
            End If
            wb.Worksheets.Add(, wb.Worksheets(wb.Worksheets.Count), , )
            t.Visible = t1
            ' The new sheet was added after the last one, so it is now at index Count.
            e = wb.Worksheets(wb.Worksheets.Count)
        End If
        Return e
    End Function

    Public Shared Function CopySheetToEndAndGetIt(ws As Excel.Worksheet, Optional ignoreHiddenSheet As Boolean = False, _
                                                  Optional newWb As Excel.Workbook = Nothing) As Excel.Worksheet
        If ws Is Nothing Then
            Return Nothing
        End If
        Dim wb As Excel.Workbook = ws.Parent
        Dim t As Excel.Worksheet = Nothing
        Dim e As Excel.Worksheet = Nothing

        If newWb IsNot Nothing Then
            wb = newWb
        End If

        If ignoreHiddenSheet Then
            ' With newWb, the anchor is the last visible sheet of newWb rather than of ws's own
            ' workbook, so the copy goes into newWb.
            If newWb IsNot Nothing Then
                t = GetLastSheet(newWb.Worksheets(1), True)
            Else
                t = GetLastSheet(ws, True)
            End If
            ws.Copy(, t)
            ' Copy places the sheet directly after t, so it sits at t.Index + 1 in wb, which is
            ' newWb when one was given.
            e = wb.Worksheets(t.Index + 1)
        Else
            t = wb.Worksheets(wb.Worksheets.Count)
            Dim t1 As Excel.XlSheetVisibility = t.Visible
            If t1 = Excel.XlSheetVisibility.xlSheetHidden OrElse t1 = Excel.XlSheetVisibility.xlSheetVeryHidden Then
                t.Visible = Excel.XlSheetVisibility.xlSheetVisible
            End If
            ws.Copy(, wb.Worksheets(wb.Worksheets.Count))
            t.Visible = t1
            e = wb.Worksheets(wb.Worksheets.Count)
        End If
        Return e
    End Function

    Public Shared Function GetCopyLastSheet(ws As Excel.Worksheet) As Excel.Worksheet
        Dim app As Excel.Application = ws.Application
        Dim wb As Excel.Workbook = DirectCast(ws.Parent, Excel.Workbook)
        ws.Copy(Nothing, wb.Worksheets(wb.Worksheets.Count))
        ' Excel activates the copied sheet, so ActiveSheet is the new copy at the end of wb.
        Return app.ActiveSheet
    End Function

    Public Shared Function GetTargetWs(ByVal wbName As String, ByVal wsName As String) As Excel.Worksheet
        ' Any COM error jumps to L1 and the function returns Nothing.
        On Error GoTo L1
        Dim tWb As Excel.Workbook = Nothing
        Dim tWs As Excel.Worksheet = Nothing
        Dim bFind As Boolean = False
        For Each i In GLB.xlApp.Workbooks
            If i.Name = wbName Then
                tWb = i
                bFind = True
                Exit For
            End If
        Next
        If bFind = False Then
            Return Nothing
        End If
        bFind = False
        ' Names are compared with =, unlike the ToLower comparison used by IsExistWsName and
        ' GetWs.
        For Each j In tWb.Worksheets
            If j.Name = wsName Then
                tWs = j
                bFind = True
                Exit For
            End If
        Next
        If bFind = False Then
            Return Nothing
        End If
        Return tWs
L1:
        Return Nothing
    End Function

    Public Shared Function GetTargetWsName(ByVal wb As Excel.Workbook, ByVal wsName As String) As Excel.Worksheet
        On Error Resume Next
        Dim t As Excel.Worksheet = Nothing
        For Each i In wb.Worksheets
            If i.Name = wsName Then
                t = i
                Exit For
            End If
        Next
        Return t
    End Function

    ''' <summary>
    ''' Compares in lower case, matching Excel, which treats sheet names differing only in case as
    ''' the same.
    ''' </summary>
    Public Shared Function IsExistWsName(ByVal wb As Excel.Workbook, ByVal wsName As String) As Boolean
        On Error Resume Next
        For Each i As Excel.Worksheet In wb.Worksheets
            If i.Name.ToLower = wsName.ToLower Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Shared Function GetWs(ByVal wb As Excel.Workbook, ByVal wsName As String) As Excel.Worksheet
        On Error Resume Next
        For Each i As Excel.Worksheet In wb.Worksheets
            If i.Name.ToLower = wsName.ToLower Then
                Return i
            End If
        Next
        Return Nothing
    End Function

    Public Shared Function GetWsLst(ByVal wb As Excel.Workbook) As List(Of Excel.Worksheet)
        On Error Resume Next
        Dim l As New List(Of Excel.Worksheet)
        For Each i As Excel.Worksheet In wb.Worksheets
            l.Add(i)
        Next
        Return l
    End Function

    ''' <summary>
    ''' Example: a 31-character validName already taken gives "x(1)" 34 long, so it is cut to 28
    ''' characters plus "(1)" for 31; at c = 10 it keeps 27 characters plus "(10)". After 100 taken
    ''' numbers, the time as HHmmss is appended instead, cut to 23 characters plus "(hhmmss)" when
    ''' too long.
    ''' </summary>
    Public Shared Function GetNearlyValidWsName(ByVal wb As Excel.Workbook, ByVal wsName As String) As String
        On Error Resume Next
        If wb Is Nothing Then
            Return wsName
        End If
        Dim validName As String = ToValidLengthSheetName(wsName)
        Dim bFind As Boolean = False
        If IsExistWsName(wb, validName) = False Then
            Return validName
        End If
        Dim countName As String = ""
        For c As Integer = 1 To 100
            countName = validName & "(" & c.ToString & ")"
            If countName.Length > 31 Then
                countName = countName.Substring(0, 29 - c.ToString.Length) & "(" & c.ToString & ")"
            End If
            If IsExistWsName(wb, countName) = False Then
                bFind = True
                Exit For
            End If
        Next
        If bFind = False Then
            Dim t As String = DateTime.Now.ToString("HHmmss")
            countName = validName & t
            If countName.Length > 31 Then
                countName = countName.Substring(0, 29 - t.Length) & "(" & t & ")"
            End If
        End If
        Return countName
    End Function

    ''' <summary>
    ''' A legal length is 1 to 31 characters inclusive.
    ''' </summary>
    Public Shared Function CheckSheetNameLength(ByVal wsName As String) As Boolean
        If wsName.Length <= 0 Then
            Return False
        End If
        If wsName.Length > 31 Then
            Return False
        End If
        Return True
    End Function

    Public Shared Function ReplaceIllegalCharInSheetName(ByVal wsName As String) As String
        Dim t As String = ""
        ' Removes each of the seven characters Excel forbids in sheet names.
        Return wsName.Replace("\", t).Replace("/", t).Replace("?", t).Replace("*", t).Replace("[", t).Replace("]", t).Replace(":", t)
    End Function

    Public Shared Function ToValidLengthSheetName(ByVal wsName As String) As String
        Dim t As String = ReplaceIllegalCharInSheetName(wsName)
        ' Example: "[]" strips to "" and becomes "sheet"; a 40-character name keeps its first 31.
        If t.Length = 0 Then
            t = "sheet"
        ElseIf t.Length > 31 Then
            t = t.Substring(0, 31)
        End If
        Return t
    End Function

    Public Shared Function GetNewWorksheetName(ByRef ws As Excel.Worksheet, ByVal newWsName As String) As String
        Try
            newWsName = ToValidLengthSheetName(newWsName)
            Dim ws_names As New List(Of String)
            For Each sheet As Excel.Worksheet In ws.Parent.Worksheets
                ws_names.Add(sheet.Name.ToLower)
            Next
            Dim i As Integer = 1
            Dim t_name As String = newWsName
            While ws_names.Contains(newWsName.ToLower)
                ' The suffix is always applied to the original t_name, so suffixes do not pile up,
                ' and the base is shortened so that base, SymBar and number together stay within
                ' 31 characters.
                newWsName = Strings.Left(t_name, 31 - Len(SymBar & CStr(i))) & SymBar & CStr(i)
                i += 1
            End While
            Return newWsName
        Catch ex As Exception
            ' On any failure the current name of ws is returned.
            Return ws.Name
        End Try
    End Function

    Public Shared Sub DeleteSheet_RetainFirst(wb As Excel.Workbook)
        On Error Resume Next
        Dim alt As Boolean = wb.Application.DisplayAlerts
        wb.Application.DisplayAlerts = False
        Dim n As Integer = wb.Worksheets.Count
        ' Deleting from the last index down keeps the indexes of sheets not yet visited stable;
        ' DisplayAlerts is off so Excel does not ask to confirm each deletion, then restored to
        ' its saved value.
        For j = n To 2 Step -1
            wb.Worksheets(j).Delete()
        Next
        wb.Application.DisplayAlerts = alt
    End Sub

    Public Shared Sub DeleteSheet_RetainTarget(wb As Excel.Workbook, wsName As String)
        On Error Resume Next
        Dim alt As Boolean = wb.Application.DisplayAlerts
        wb.Application.DisplayAlerts = False
        Dim n As Integer = wb.Worksheets.Count
        ' When no sheet is named wsName, every sheet is attempted; Excel refuses to delete the
        ' last remaining sheet, and that error is swallowed.
        For j = n To 1 Step -1
            If wb.Worksheets(j).Name <> wsName Then
                wb.Worksheets(j).Delete()
            End If
        Next
        wb.Application.DisplayAlerts = alt
    End Sub

    Public Shared Sub ClearSheet(ws As Excel.Worksheet)
        ' Deleting all cells removes contents and formats, but shapes are separate objects and
        ' need their own loop.
        ws.Cells.Delete()
        For Each shape As Excel.Shape In ws.Shapes
            shape.Delete()
        Next
    End Sub

End Class
End Namespace
