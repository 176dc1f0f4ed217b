Imports System.Drawing
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading
Imports Newtonsoft.Json
Imports ZXing

' Stand-in for the paid invoice OCR web service: no OCR engine can be had here, so it reads what
' a VAT invoice's own QR code carries ("01,发票种类,发票代码,发票号码,金额,开票日期,校验码,...")
' with ZXing and answers in ResultModel's JSON. An app code is required (Authorization: APPCODE x).
' In-process: New Invoice.OcrServer(port); its address goes into appSetting Invoice.OcrUrl.
Namespace Invoice
    Public Class OcrServer
        Implements IDisposable

        Private ReadOnly listener As New HttpListener
        Public ReadOnly Property Url As String

        Public Sub New(port As Integer)
            Url = "http://127.0.0.1:" & port & "/v1/invoice/"
            listener.Prefixes.Add(Url)
            listener.Start()
            Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
            t.Start()
        End Sub

        Private Sub Serve()
            While listener.IsListening
                Dim ctx As HttpListenerContext
                Try
                    ctx = listener.GetContext()
                Catch
                    Return
                End Try
                Dim res As New ResultModel
                Try
                    Dim auth As String = If(ctx.Request.Headers("Authorization"), "")
                    Dim req = JsonConvert.DeserializeAnonymousType(New StreamReader(ctx.Request.InputStream, Encoding.UTF8).ReadToEnd(), New With {.base64 = ""})
                    If Not auth.StartsWith("APPCODE ") OrElse auth.Length <= 8 Then
                        res.msg = "无效的AppCode"
                    Else
                        res = Recognize(req.base64)
                    End If
                Catch ex As Exception
                    res.msg = ex.Message
                End Try
                Dim bytes = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(res))
                ctx.Response.ContentType = "application/json; charset=utf-8"
                ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
                ctx.Response.Close()
            End While
        End Sub

        Public Shared Function Recognize(base64 As String) As ResultModel
            Dim res As New ResultModel
            Dim data As String = base64.Substring(base64.IndexOf(",") + 1)
            Using bmp As New Bitmap(New MemoryStream(Convert.FromBase64String(data)))
                Dim qr = New BarcodeReader().Decode(bmp)
                Dim f() As String = If(qr Is Nothing, {}, qr.Text.Split(","c))
                If f.Length < 7 Then
                    res.msg = "未识别到发票"
                    Return res
                End If
                res.code = "200" : res.msg = "成功"
                With res.data
                    .invoiceType = f(1) : .invoiceCode = f(2) : .invoiceNum = f(3)
                    .totalAmount = Val(f(4)) : .invoiceDate = f(5) : .checkCode = f(6)
                    ' A roll invoice (kind 11) prints its number by machine again: 机打号码.
                    If f(1) = "11" Then .machineNum = f(3)
                End With
            End Using
            Return res
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            listener.Close()
        End Sub
    End Class
End Namespace
