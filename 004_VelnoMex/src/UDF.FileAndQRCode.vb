' The path helpers wrap System.IO checks, and QRCodeZXing draws a barcode picture over an output
' range as a side effect of the formula. It first deletes shapes whose top-left cell lies inside
' outRange, then builds an image with QrCoder for the requested code_type. The image is saved in a
' Tmp folder beside the assembly, inserted as an embedded picture, and the file is deleted. The
' cell itself receives "".
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core

Namespace VelnoMex
Partial Public Class UDF

    Public Function PathCombine(ByVal filepath, ByVal filename)
        On Error Resume Next
        Dim rlt As String
        Dim dirPath As String = RngorStr(filepath, True)
        Dim fileName2 As String = RngorStr(filename, True)
        If String.IsNullOrEmpty(dirPath) Or String.IsNullOrEmpty(fileName2) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        ' The directory must already exist; the file need not.
        If Not FilePathExists(dirPath) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        rlt = System.IO.Path.Combine(dirPath, fileName2)
        Return rlt
    End Function

    Public Function FilePathExists(ByVal filepath) As Boolean
        On Error Resume Next
        Dim dirPath As String = RngorStr(filepath, True)
        If String.IsNullOrEmpty(dirPath) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        Return System.IO.Directory.Exists(dirPath)
    End Function

    Public Function FileExists(ByVal filepath) As Boolean
        On Error Resume Next
        Dim fullName As String = RngorStr(filepath, True)
        If String.IsNullOrEmpty(fullName) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        Return System.IO.File.Exists(fullName)
    End Function

    Public Function QRCodeZXing(ByVal oneCell As Object, ByVal outRange As Excel.Range, ByVal code_type As Integer, Optional ByVal width As Integer = 100, Optional ByVal height As Integer = 100)
        On Error Resume Next
        ' Sets an application-wide error-checking option, not one limited to this cell.
        GLB.xlApp.ErrorCheckingOptions.EmptyCellReferences = False
        Dim str As String = RngorStr(oneCell, True)
        If String.IsNullOrEmpty(str) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim shp As Excel.Shape
        Dim ws As Excel.Worksheet = outRange.Worksheet
        Dim dirPath, tmpPath As String
        Dim img As System.Drawing.Image
        Dim codeWidth, codeHeight As Integer
        Dim codeName, filePath As String

        '删除输出区域内已有的图形
        For i As Integer = ws.Shapes.Count To 1 Step -1
            ' Shapes are visited from the last index down, so deleting one does not shift those
            ' still to be visited.
            shp = ws.Shapes.Item(i)
            If ws.Application.Intersect(outRange, shp.TopLeftCell) IsNot Nothing Then
                shp.Delete()
            End If
        Next

        dirPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        tmpPath = System.IO.Path.Combine(dirPath, "Tmp")
        If Not System.IO.Directory.Exists(tmpPath) Then
            System.IO.Directory.CreateDirectory(tmpPath)
        End If

        img = Nothing
        codeWidth = width
        codeHeight = height
        ' A code_type outside 0 to 7 leaves img Nothing, and so does a generator that returns
        ' Nothing; either way the function returns #N/A.
        Select Case code_type
            Case 0
                img = QrCodeZXingNs.QrCoder.GenerateQrcode(str, codeWidth, codeHeight)
            Case 1
                img = QrCodeZXingNs.QrCoder.GeneratePDF417(str, codeWidth, codeHeight)
            Case 2
                img = QrCodeZXingNs.QrCoder.GenerateDataMatrix(str, codeWidth, codeHeight, ZXing.Datamatrix.Encoder.SymbolShapeHint.FORCE_NONE)
            Case 3
                img = QrCodeZXingNs.QrCoder.Encode_AZTEC(str, codeWidth, codeHeight)
            Case 4
                img = QrCodeZXingNs.QrCoder.Encode_Code_128(str, codeWidth, codeHeight)
            Case 5
                img = QrCodeZXingNs.QrCoder.Encode_Code_39(str, codeWidth, codeHeight)
            Case 6
                img = QrCodeZXingNs.QrCoder.Encode_EAN_8(str, codeWidth, codeHeight)
            Case 7
                img = QrCodeZXingNs.QrCoder.Encode_EAN_13(str, codeWidth, codeHeight)
        End Select

        If img Is Nothing Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        ' The file name comes from the range address, so $B$2 gives code_B2.jpg and separate
        ' output ranges use separate files.
        codeName = "code_" & outRange.Address.Replace("$", "")
        filePath = System.IO.Path.Combine(tmpPath, codeName & ".jpg")
        img.Save(filePath)
        If System.IO.File.Exists(filePath) Then
            Dim ptHeight As Double = UnitHelper.Px2Pound(codeHeight)
            Dim ptWidth As Double = UnitHelper.Px2Pound(codeWidth)
            Dim hasBorder As Boolean = True
            ' msoFalse/msoTrue embed the picture rather than link it, which lets the file be
            ' deleted afterwards. The 1-point offsets place the picture just inside the cell
            ' border.
            Dim pic As Excel.Shape = outRange.Worksheet.Shapes.AddPicture(filePath, MsoTriState.msoFalse, MsoTriState.msoTrue, outRange.Left + IIf(hasBorder, 1, 0), outRange.Top + IIf(hasBorder, 1, 0), ptWidth, ptHeight)
            Sleep(1)
            System.IO.File.Delete(filePath)
        End If
        Return ""
    End Function

End Class
End Namespace
