' Stand-in for ThoughtWorks.QRCode (not served by NuGet): the QRCodeEncoder members 007's
' QRCodeHelper calls. The symbol is encoded by Global.ZXing.Net and drawn QRCodeScale pixels a module,
' without a quiet zone.
Imports System.Drawing
Imports ZXing.QrCode.Internal

Namespace ThoughtWorks.QRCode.Codec
    Public Class QRCodeEncoder
        Public Enum ENCODE_MODE
            ALPHA_NUMERIC
            NUMERIC
            [BYTE]
        End Enum
        Public Enum ERROR_CORRECTION
            L
            M
            Q
            H
        End Enum

        Public Property QRCodeEncodeMode As ENCODE_MODE = ENCODE_MODE.BYTE
        Public Property QRCodeErrorCorrect As ERROR_CORRECTION = ERROR_CORRECTION.M
        Public Property QRCodeScale As Integer = 4
        ''' <summary>0 = smallest version that holds the text.</summary>
        Public Property QRCodeVersion As Integer = 7
        Public Property QRCodeForegroundColor As Color = Color.Black
        Public Property QRCodeBackgroundColor As Color = Color.White

        Public Function Encode(content As String) As Bitmap
            Return Encode(content, System.Text.Encoding.UTF8)
        End Function

        Public Function Encode(content As String, encoding As System.Text.Encoding) As Bitmap
            ' QRCodeEncodeMode is never read in this stub, so ZXing picks the segment mode from
            ' the text itself, whereas the ThoughtWorks encoder encodes in the mode that property
            ' sets.
            Dim level = {ErrorCorrectionLevel.L, ErrorCorrectionLevel.M, ErrorCorrectionLevel.Q, ErrorCorrectionLevel.H}(QRCodeErrorCorrect)
            Dim hints As New System.Collections.Generic.Dictionary(Of Global.ZXing.EncodeHintType, Object) From {{Global.ZXing.EncodeHintType.CHARACTER_SET, encoding.WebName}}
            Dim code As Global.ZXing.QrCode.Internal.QRCode = Nothing
            ' The version grows when the text does not fit the one asked for.
            If QRCodeVersion > 0 Then
                hints(Global.ZXing.EncodeHintType.QR_VERSION) = QRCodeVersion
                Try
                    code = Encoder.encode(content, level, hints)
                Catch ex As Global.ZXing.WriterException
                    hints.Remove(Global.ZXing.EncodeHintType.QR_VERSION)
                End Try
            End If
            If code Is Nothing Then code = Encoder.encode(content, level, hints)
            Dim m = code.Matrix, s As Integer = Math.Max(1, QRCodeScale)
            Dim bmp As New Bitmap(m.Width * s, m.Height * s)
            Using g = Graphics.FromImage(bmp), fb As New SolidBrush(QRCodeForegroundColor)
                g.Clear(QRCodeBackgroundColor)
                For y = 0 To m.Height - 1
                    For x = 0 To m.Width - 1
                        If m(x, y) = 1 Then g.FillRectangle(fb, x * s, y * s, s, s)
                    Next
                Next
            End Using
            Return bmp
        End Function
    End Class
End Namespace
