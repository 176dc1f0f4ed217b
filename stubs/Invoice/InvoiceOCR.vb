Imports System.Configuration
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json

' Stand-in for the invoice OCR vendor's client library: posts one image to the OCR web service and
' reads its answer, in the shape of 016's ApiServiceModel.InvoiceOCRRequest/InvoiceOCRResponse.
' The service address is the appSetting "Invoice.OcrUrl" (on this machine: stubs/Invoice OcrServer).
Namespace Invoice
    Public Class DataItemModel
        Public Property row As String
        Public Property word As String
    End Class

    Public Class InvoiceData
        Public Property invoiceCode As String
        Public Property invoiceNum As String
        Public Property purchaserName As String
        Public Property purchaserRegisterNum As String
        Public Property sellerName As String
        Public Property sellerRegisterNum As String
        Public Property purchaserBank As String
        Public Property purchaserAddress As String
        Public Property sellerBank As String
        Public Property sellerAddress As String
        Public Property remarks As String
        Public Property machineNum As String
        Public Property agent As String
        Public Property city As String
        Public Property province As String
        Public Property invoiceCodeConfirm As String
        Public Property checkCode As String
        Public Property onlinePay As String
        Public Property sheetNum As String
        Public Property invoiceNumConfirm As String
        Public Property invoiceType As String
        Public Property noteDrawer As String
        Public Property payee As String
        Public Property checker As String
        Public Property password As String
        Public Property amountInWords As String
        Public Property amountInFiguers As Double
        Public Property totalAmount As Double
        Public Property totalTax As Double
        Public Property invoiceTypeOrg As String
        Public Property invoiceDate As String
        Public Property machineCode As String
        Public Property commodityName As New List(Of DataItemModel)
        Public Property commodityType As New List(Of DataItemModel)
        Public Property commodityUnit As New List(Of DataItemModel)
        Public Property commodityNum As New List(Of DataItemModel)
        Public Property commodityPrice As New List(Of DataItemModel)
        Public Property commodityAmount As New List(Of DataItemModel)
        Public Property commodityTaxRate As New List(Of DataItemModel)
        Public Property commodityTax As New List(Of DataItemModel)
        Public Property commodityPlateNum As New List(Of DataItemModel)
        Public Property commodityStartDate As New List(Of DataItemModel)
        Public Property commodityEndDate As New List(Of DataItemModel)
        Public Property commodityVehicleType As New List(Of DataItemModel)
    End Class

    Public Class ResultModel
        Public Property code As String
        Public Property msg As String = "失败"
        Public Property data As New InvoiceData
        Public Property taskNo As String
        <JsonIgnore>
        Public ReadOnly Property IsSuccess As Boolean
            Get
                Return code = "200"
            End Get
        End Property
    End Class

    Public NotInheritable Class InvoiceOCR
        Private Sub New()
        End Sub

        Public Shared ReadOnly Property ServiceUrl As String
            Get
                Return If(ConfigurationManager.AppSettings("Invoice.OcrUrl"), "https://ocr.invoice.example/v1/invoice")
            End Get
        End Property

        ''' <summary>One recognition; a failed call comes back as a ResultModel with the error in msg.</summary>
        Public Shared Function GetInfo(appCode As String, base64 As String, pdfBase64 As String, pdfFileNum As String, type As String, urlParam As String) As ResultModel
            Try
                Dim body = JsonConvert.SerializeObject(New With {base64, pdfBase64, pdfFileNum, type, urlParam})
                Using wc As New WebClient With {.Encoding = Encoding.UTF8}
                    wc.Headers(HttpRequestHeader.ContentType) = "application/json; charset=utf-8"
                    wc.Headers(HttpRequestHeader.Authorization) = "APPCODE " & appCode
                    Return JsonConvert.DeserializeObject(Of ResultModel)(wc.UploadString(ServiceUrl, body))
                End Using
            Catch ex As Exception
                Return New ResultModel With {.msg = ex.Message}
            End Try
        End Function
    End Class
End Namespace
