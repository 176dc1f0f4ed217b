' Reads spreadsheet sheet names with NPOI and recognises spreadsheet paths by extension. The
' extension picks the workbook class: .xls and .xlt open through HSSF, while .xlsx, .xltx, .xlsm
' and .xltm open through XSSF. The other two functions accept the same six extensions, without
' regard to case. Failures come back as an error message or a plain result and are never thrown.
Imports System.IO
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel
Imports NPOI.HSSF.UserModel

Namespace VelnoMex
''' <summary>
''' 注意，需要添加引用，不添加会出现如下错误
''' 未能加载文件或程序集 'icsharpcode.sharpziplib, version=NPOI.icsharpcode.SharpZipLib.dll
''' </summary>
''' <remarks></remarks>
Public Class NPOIHelper

    ''' <summary>
    ''' Sheet names come back in workbook order. If an exception occurs, the list holds whatever
    ''' names were read before it and errMsg holds its message.
    ''' </summary>
    Public Shared Function GetSheetList(ByVal fp As String, ByRef errMsg As String) As List(Of String)
        Dim sheetList As New List(Of String)
        Try
            Dim extension As String = Path.GetExtension(fp).ToLower
            Using fs As IO.FileStream = IO.File.OpenRead(fp)
                Dim wb As IWorkbook = Nothing
                If extension = ".xls" Or extension = ".xlt" Then    'Excel2003
                    wb = New HSSFWorkbook(fs)
                ElseIf extension = ".xlsx" Or extension = ".xltx" Then  'Excel2007
                    wb = New XSSFWorkbook(fs)
                ElseIf extension = ".xlsm" Or extension = ".xltm" Then  'Excel2007启用宏
                    wb = New XSSFWorkbook(fs)
                End If
                ' wb stays Nothing for any other extension, so the result is an empty list and
                ' errMsg is left unchanged.
                If wb IsNot Nothing Then
                    Dim sheetCount As Integer = wb.NumberOfSheets
                    For i As Integer = 0 To sheetCount - 1
                        Dim sheet As ISheet = wb.GetSheetAt(i)
                        sheetList.Add(sheet.SheetName)
                    Next
                End If
            End Using

        Catch ex As Exception
            errMsg = ex.Message
            Return sheetList
        End Try
        Return sheetList
    End Function

    ''' <summary>
    ''' 获取第一个Excel文件
    ''' </summary>
    ''' <param name="fpLst"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetFirstExcelFile(ByVal fpLst As List(Of String)) As String
        For Each fp As String In fpLst
            Dim extension As String = Path.GetExtension(fp).ToLower
            ' The first matching path in list order wins, and the ".zip" branch does nothing.
            If extension = ".xlsx" Or extension = ".xls" Or extension = ".xltm" _
                Or extension = ".xltx" Or extension = ".xlt" Or extension = ".xlsm" Then
                Return fp
            ElseIf extension = ".zip" Then
            End If
        Next
        ' An empty or non-matching list yields "".
        Return ""
    End Function

    ''' <summary>
    ''' 是否是Excel文件，包括启用了宏的文档
    ''' </summary>
    ''' <param name="fp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function isAvailableExcelFile(ByVal fp As Object) As Boolean
        ' If getting the extension fails, execution resumes and every check fails, so the result
        ' is False.
        On Error Resume Next
        Dim extension As String = Path.GetExtension(fp).ToLower
        If extension = ".xlsx" Or extension = ".xls" Or extension = ".xltm" _
                Or extension = ".xltx" Or extension = ".xlt" Or extension = ".xlsm" Then
            Return True
        End If
        Return False
    End Function

End Class
End Namespace
