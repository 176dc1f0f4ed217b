' Reads a workbook file's sheet names through NPOI without Excel and screens paths by extension.
' The extension picks the reader: XSSF for the OpenXML formats and HSSF for the older binary ones.
' The same six extensions are listed in all three methods, so a new format must be added to each.
Imports NPOI.HSSF.UserModel
Imports NPOI.XSSF.UserModel
Imports NPOI.SS.UserModel

Namespace Audit
Public Class NPOIHelper

    ''' <summary>
    ''' Names come back in workbook order. An unknown extension yields an empty list and leaves
    ''' errMsg untouched, while an open or parse failure sets errMsg to the exception message.
    ''' </summary>
    Shared Function GetSheetList(fp As String, ByRef errMsg As String) As List(Of String)
        Dim rtnList As List(Of String) = New List(Of String)
        Try


            Dim extName As String = IO.Path.GetExtension(fp).ToLower
            Using fs As IO.FileStream = IO.File.OpenRead(fp)
                Dim wb As NPOI.SS.UserModel.IWorkbook = Nothing

                If extName = ".xlsx" Or extName = ".xlsm" Or extName = ".xltx" Or extName = ".xltm" Then
                    wb = New XSSFWorkbook(fs)
                ElseIf extName = ".xls" Or extName = ".xlt" Then
                    wb = New HSSFWorkbook(fs)
                End If

                If wb IsNot Nothing Then
                    Dim nShts As Integer = wb.NumberOfSheets
                    For i As Integer = 0 To nShts - 1
                        Dim s As NPOI.SS.UserModel.ISheet = wb.GetSheetAt(i)
                        rtnList.Add(s.SheetName)
                    Next

                End If

            End Using
        Catch ex As Exception
            errMsg = ex.Message
            Return rtnList
        End Try

        Return rtnList

    End Function


    ''' <summary>
    ''' Returns the first path whose extension is accepted, compared case-insensitively, or an empty
    ''' string if there is none.
    ''' </summary>
    Shared Function GetFirstExcelFile(fpLst As List(Of String)) As String

        For Each fp As String In fpLst
            Dim ext As String = IO.Path.GetExtension(fp).ToLower
            Select Case ext
                Case ".xls", ".xlt", ".xlsx", ".xlsm", ".xltx", ".xltm"
                    Return fp

                Case ".csv"
            End Select
        Next

        Return ""

    End Function
    Shared Function isAvailableExcelFile(fp) As Boolean
        On Error Resume Next
        Dim ext As String = IO.Path.GetExtension(fp).ToLower
        Select Case ext
            Case ".xls", ".xlt", ".xlsx", ".xlsm", ".xltx", ".xltm"
                Return True

        End Select
        Return False

    End Function

End Class
End Namespace
