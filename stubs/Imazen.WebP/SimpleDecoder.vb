Imports System.Drawing

' Stand-in for Imazen.WebP.SimpleDecoder. The native libwebp decoder can't be had here: this one
' reads the picture's size from the WebP header (VP8, VP8L or VP8X chunk) and returns a blank
' bitmap of that size; the pixels are not decoded.
Namespace Imazen.WebP
    Public Class SimpleDecoder
        Public Function DecodeFromBytes(data As Byte(), length As Long) As Bitmap
            If length < 30 OrElse System.Text.Encoding.ASCII.GetString(data, 0, 4) <> "RIFF" OrElse System.Text.Encoding.ASCII.GetString(data, 8, 4) <> "WEBP" Then
                Throw New ArgumentException("Not a WebP image.")
            End If
            Dim w, h As Integer
            Select Case System.Text.Encoding.ASCII.GetString(data, 12, 4)
                Case "VP8 "
                    w = BitConverter.ToUInt16(data, 26) And &H3FFF
                    h = BitConverter.ToUInt16(data, 28) And &H3FFF
                Case "VP8L"
                    Dim bits As UInteger = BitConverter.ToUInt32(data, 21)
                    w = CInt(bits And &H3FFFUI) + 1
                    h = CInt((bits >> 14) And &H3FFFUI) + 1
                Case "VP8X"
                    w = (data(24) Or (CInt(data(25)) << 8) Or (CInt(data(26)) << 16)) + 1
                    h = (data(27) Or (CInt(data(28)) << 8) Or (CInt(data(29)) << 16)) + 1
                Case Else
                    Throw New ArgumentException("Unknown WebP chunk.")
            End Select
            Return New Bitmap(w, h)
        End Function
    End Class
End Namespace
