' Supplies a scratch worksheet inside Excel for temporary work. InitTmpWs prefers the template
' excel\tmp.xlsx under AppPath, reusing it if it is already open and otherwise opening it, and
' uses that workbook's second sheet. If the template cannot be opened, GenTmpWs falls back to a
' new blank workbook and its first sheet. The shared fields tmpWb, tmpWs and isFormatWbOpened keep
' that choice across calls.
Imports VelnoMex.Core
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop.Excel

Public Class TmpWorkZone

    Private Shared tmpWb As Workbook = Nothing
    Private Shared isFormatWbOpened As Boolean
    Private Shared tmpWs As Worksheet = Nothing

    ''' <summary>
    ''' 关闭前标记临时文件为已保存
    ''' </summary>
    ''' <param name="wb"></param>
    ''' <param name="cancel"></param>
    Private Shared Sub TmpWb_BeforeClose(wb As Workbook, ByRef cancel As Boolean)
        ' The handler is attached to the application-wide event, so it runs whenever any workbook
        ' closes. It marks the scratch workbook as saved so Excel does not ask to save it.
        tmpWb.Saved = True
    End Sub

    Public Shared Function GenTmpWs() As Worksheet
        If InitTmpWs() Then
            Return tmpWs
        End If
        ' The fallback does not set tmpWs. On the next call, InitTmpWs finds tmpWb set with
        ' isFormatWbOpened False and picks sheet 1.
        tmpWb = GenTmpWb()
        Return tmpWb.Worksheets(1)
    End Function

    ''' <summary>
    ''' 新建临时工作簿（模板打不开时用）
    ''' </summary>
    Private Shared Function GenTmpWb() As Workbook
        Dim wb As Workbook = xlApp.Workbooks.Add()
        ' Each fallback call attaches one more handler.
        AddHandler xlApp.WorkbookBeforeClose, AddressOf TmpWb_BeforeClose
        Return wb
    End Function

    Public Shared Sub ClearTmpWs()
        WorkSheetHelper.ClearSheet(tmpWs)
    End Sub

    ''' <summary>
    ''' 生成临时工作簿
    ''' </summary>
    ''' <returns></returns>
    Private Shared Function InitTmpWs() As Boolean
        If tmpWb Is Nothing Then
            Dim formatWb As String = IO.Path.Combine(AppPath, "excel\tmp.xlsx")
            Try
                ' Looks up an already-open workbook by file name. Workbooks() throws when no name
                ' matches, and the catch treats that as not open.
                tmpWb = xlApp.Workbooks(IO.Path.GetFileName(formatWb))
            Catch ex As Exception
                tmpWb = Nothing
            End Try
            If tmpWb Is Nothing Then
                Try
                    ' The second argument is UpdateLinks, so the template opens without refreshing
                    ' links.
                    tmpWb = xlApp.Workbooks.Open(formatWb, False)
                Catch ex As Exception
                    isFormatWbOpened = False
                    tmpWb = Nothing
                    tmpWs = Nothing
                    Return False
                End Try
            End If
            ' Example: a template with one sheet gets a new sheet 2, while one with three sheets
            ' reuses its existing sheet 2.
            If tmpWb.Worksheets.Count < 2 Then
                tmpWs = tmpWb.Worksheets.Add(, tmpWb.Worksheets(tmpWb.Worksheets.Count))
            Else
                tmpWs = tmpWb.Worksheets(2)
            End If

            isFormatWbOpened = True
        Else
            ' COM access throws if the workbook was closed in the meantime. Clearing both fields
            ' makes the function return False, so GenTmpWs falls back to a new workbook.
            Try
                If isFormatWbOpened Then
                    If tmpWb.Worksheets.Count < 2 Then
                        ' Adds the scratch sheet after the last sheet, so the template stays sheet 1.
                        tmpWs = tmpWb.Worksheets.Add(, tmpWb.Worksheets(tmpWb.Worksheets.Count))
                    Else
                        tmpWs = tmpWb.Worksheets(2)
                    End If
                Else
                    tmpWs = tmpWb.Worksheets(1)
                End If
            Catch ex As Exception
                tmpWb = Nothing
                tmpWs = Nothing
            End Try
        End If
        Return tmpWs IsNot Nothing
    End Function


End Class
