Imports System.Net.Mail

Namespace MyEmail

    Partial Public Class MailHelper
        ''' <summary>
        ''' One recipient as the pickers write it, "name&lt;mail&gt;" or a bare address.
        ''' </summary>
        Public Shared Function ExtractMailAddress(s As String) As MailAddress
            s = s.Trim()
            Dim lt = s.LastIndexOf("<"c), gt = s.LastIndexOf(">"c)
            If lt >= 0 AndAlso gt > lt Then
                Return New MailAddress(s.Substring(lt + 1, gt - lt - 1).Trim(), s.Substring(0, lt).Trim())
            End If
            Return New MailAddress(s)
        End Function
    End Class

    ''' <summary>
    ''' Attachments whose file names keep their non-ASCII characters in the mail.
    ''' </summary>
    Public Class AttachmentHelper
        Public Shared Function CreateAttachment(attachmentFile As String, displayName As String, transferEncoding As System.Net.Mime.TransferEncoding) As Attachment
            Dim att As New Attachment(attachmentFile)
            att.TransferEncoding = transferEncoding
            att.Name = displayName
            att.NameEncoding = System.Text.Encoding.UTF8
            Return att
        End Function
    End Class

End Namespace
