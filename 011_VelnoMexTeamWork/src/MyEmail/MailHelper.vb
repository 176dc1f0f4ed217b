' Builds and sends HTML mail over SMTP with recipient lists, file attachments and inline images.
' The constructor configures one SmtpClient from the sender settings it receives, and SendEmail
' reuses that client. SendEmailWithReplyTo instead builds a new client for each call from a
' MailSender through SetSmtpClient and disposes it afterwards. Both send paths take the same steps
' in order: parse recipients, set the body, add attachments, append image tags to the body,
' install the certificate check, stretch the timeout by attachment size, then send. Failures come
' back through the Boolean result and the ByRef error message instead of being thrown.
Imports System.Net.Mail
Imports VelnoMex.Utils
Imports VelnoMex.Component



Namespace MyEmail

Partial Public Class MailHelper

    ''' <summary>
    ''' Created once by the constructor and reused by every SendEmail call, which rewrites its
    ''' Timeout before each send; SendEmailWithReplyTo does not use it.
    ''' </summary>
    Private smtpClient As SmtpClient

    Private smtpServer As String = ""
    Private mailFrom As String = ""
    Private userPassword As String = ""
    Private smtpPort As String = ""
    Private smtpSSL As Boolean = True
    ''' <summary>
    ''' Base timeout in milliseconds; both send methods add 9000 ms per megabyte of attachments on
    ''' top of it.
    ''' </summary>
    Private timeOut As Integer = 8000
    ''' <summary>
    ''' 根据mailsender设置返回smtp发送器
    ''' </summary>
    ''' <param name="mSender">MailSender对象</param>
    ''' <returns>  System.Net.Mail.SmtpClient 对象实例 </returns>
    ''' <remarks></remarks>
    Public Shared Function SetSmtpClient(mSender As VelnoMex.TeamWork.MailSender) As System.Net.Mail.SmtpClient

        ' Configured only from the MailSender's host, port, SSL flag and credentials, with no
        ' MailHelper instance involved; SendEmailWithReplyTo replaces the fixed 8000 ms timeout
        ' before sending.
        Dim SmtpC As New System.Net.Mail.SmtpClient

        Try
            SmtpC.Host = mSender.smtp
            SmtpC.Port = Convert.ToInt32(mSender.port)
            SmtpC.EnableSsl = mSender.enSSL
            SmtpC.Credentials = New System.Net.NetworkCredential(mSender.mail, mSender.pwd)
            SmtpC.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.Network
            SmtpC.Timeout = 8000
        Catch ex As Exception
            ' A failing step is logged and the exception is passed on to the caller, so no
            ' partially configured client is returned; for example, a non-numeric port throws.
            Log.Err(ex.StackTrace + vbCrLf + ex.Message)
            ' The client is disposed before rethrowing because the caller never receives it and so
            ' could not release it.
            SmtpC.Dispose()
            Throw
        End Try

        Return SmtpC
    End Function
    ''' <summary>
    ''' 初始化MailHelper 设置 smtpserver 发件人邮箱 发件人密码 smtp端口 是否ssl
    ''' </summary>
    ''' <param name="_smtpServer">SmtpServer (smtp.163.com)</param>
    ''' <param name="_smtpPort">SmtpPort(25)</param>
    ''' <param name="_smtpSSL">SmtpSSL(true)</param>
    ''' <param name="_mailFrom">MailFrom(username@163.com)</param>
    ''' <param name="_userPassword">发件人密码</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _smtpServer As String, ByVal _smtpPort As String, ByVal _smtpSSL As Boolean, ByVal _mailFrom As String, ByVal _userPassword As String, Optional ByVal _timeout As Integer = 8000)
        ' The fields are stored before the client is built because the client reads them; the same
        ' mailFrom serves as the From address of every message and as the credential user name.
        smtpServer = _smtpServer
        smtpPort = _smtpPort
        mailFrom = _mailFrom
        userPassword = _userPassword
        smtpSSL = _smtpSSL
        timeOut = _timeout

        smtpClient = New SmtpClient()
        smtpClient.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.Network
        smtpClient.Host = smtpServer
        ' A port that is not numeric makes Convert.ToInt32 throw here, so the constructor fails
        ' instead of producing a helper.
        smtpClient.Port = Convert.ToInt32(smtpPort)
        ' SendEmail overwrites this value on each call, recomputing it from timeOut.
        smtpClient.Timeout = timeOut
        smtpClient.EnableSsl = smtpSSL
        smtpClient.Credentials = New System.Net.NetworkCredential(mailFrom, userPassword)
    End Sub

    Private Function SetImgInContext() As Object
        Return True

    End Function

    ''' <summary>
    ''' 发送邮件，超时时间随附件大小增加
    ''' </summary>
    ''' <param name="mailTo">收件人，多个地址用逗号,分隔</param>
    ''' <param name="cc">抄送，多个地址用逗号,分隔</param>
    ''' <param name="bcc">密件抄送，多个地址用逗号,分隔</param>
    ''' <param name="mailSubject">邮件主题</param>
    ''' <param name="mailContent">邮件内容</param>
    ''' <param name="attachmentsPath">附件，多个路径用分号分隔</param>
    ''' <param name="imgsPath">图片，多个路径用分号分隔</param>
    ''' <param name="errMsg">返回异常信息</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SendEmail(ByVal mailTo As String,
                              ByVal cc As String,
                              ByVal bcc As String,
                              ByVal mailSubject As String,
                              ByVal mailContent As String,
                              ByVal attachmentsPath As String,
                              ByVal imgsPath As String,
    Optional ByRef errMsg As String = Nothing) As Boolean
        ' Declared outside the Try so the Finally block can dispose any message that was created,
        ' including on the early returns after creation.
        Dim mailMessage As MailMessage = Nothing
        Try


            ' In Visual Basic a Nothing string equals "", so Nothing is rejected too; a string of
            ' separators only, such as ";,", passes and adds no To address.
            If mailTo = "" Then
                errMsg = "收件人未填写"
                Return False
            End If

            mailMessage = New MailMessage()
            mailMessage.From = New MailAddress(mailFrom)
            Dim mailTos As String() = mailTo.Split(New Char() {","c, ";"c})

            For Each s As String In mailTos

                If s <> "" Then
                    mailMessage.[To].Add(ExtractMailAddress(s))
                End If
            Next

            ' The cc and bcc lists use the same splitting rules as mailTo; an empty string adds
            ' none.
            If cc <> "" Then
                Dim ccs As String() = cc.Split(New Char() {","c, ";"c})
                For Each s As String In ccs
                    If s <> "" Then
                        mailMessage.CC.Add(ExtractMailAddress(s))
                    End If
                Next
            End If

            If bcc <> "" Then
                Dim bccs As String() = bcc.Split(New Char() {","c, ";"c})
                For Each s As String In bccs
                    If s <> "" Then
                        mailMessage.Bcc.Add(ExtractMailAddress(s))
                    End If
                Next
            End If

            ' CRLF must be replaced before a bare LF; in the other order "a\r\nb" would become
            ' "a\r<br />b" instead of "a<br />b".
            mailContent = Replace(mailContent, vbCrLf, "<br />")
            mailContent = Replace(mailContent, vbLf, "<br />")
            mailMessage.Subject = mailSubject
            mailMessage.Body = mailContent
            mailMessage.BodyEncoding = System.Text.Encoding.UTF8
            ' Marked as HTML because line breaks became <br /> tags and AddImgsInBody appends
            ' <img> tags; any HTML already in mailContent passes through unescaped.
            mailMessage.IsBodyHtml = True
            mailMessage.Priority = MailPriority.Normal

            If attachmentsPath <> "" Then
                ' The suffix is appended to the exception text AddAttachments may have stored; if
                ' the caller's variable was Nothing, AddAttachments leaves it unset and only the
                ' suffix remains.
                If Not AddAttachments(mailMessage, attachmentsPath, errMsg) Then
                    errMsg += "(附件添加失败)"
                    Return False
                End If
            End If

            If imgsPath <> "" Then
                ' Images are added only after Body is set, because AddImgsInBody appends their
                ' <img> tags to the existing body; moving this step above the body assignment
                ' would discard them.
                If Not AddImgsInBody(mailMessage, imgsPath, errMsg) Then
                    errMsg += "(插入图片失败)"
                    Return False
                End If
            End If
            ' The callback is assigned on ServicePointManager for the whole process, so it also
            ' affects other connections made through it, not only this send.
            System.Net.ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate)
            ''根据附件调整发送的超时时间
            Dim AttachmentLen As Int64 = 0
            ' Inline images are counted too, since AddImgsInBody stores them in the same
            ' Attachments collection.
            For Each obj As Attachment In mailMessage.Attachments
                AttachmentLen = AttachmentLen + obj.ContentStream.Length
            Next
            ' The division is floating-point, so the sum is a Double converted to Integer on
            ' assignment: with timeOut 8000 and 2,621,440 bytes attached (2.5 MB), 8000 + 2.5 *
            ' 9000 = 30500 ms.
            smtpClient.Timeout = timeOut + (AttachmentLen / 1024 / 1024) * 9000

            smtpClient.Send(mailMessage)
            Return True
        Catch ex As Exception

            ' Any exception from this method, such as an invalid address or a failed send, ends
            ' here as a False result with its message; nothing is rethrown.
            errMsg = ex.Message
            Return False
        Finally
            If mailMessage IsNot Nothing Then
                ' The attachments are disposed on their own as well: Mono's MailMessage.Dispose
                ' leaves their files open.
                mailMessage.Attachments.Dispose()
                mailMessage.Dispose()
            End If
        End Try

    End Function
    ''' <summary>
    ''' Builds the message the same way as SendEmail and adds an optional Reply-To, but sends
    ''' through a client built from mSender; the From address still comes from this instance's
    ''' mailFrom while the credentials come from mSender. The result is True only when Send
    ''' completes.
    ''' </summary>
    Public Function SendEmailWithReplyTo(ByVal mailTo As String,
                              ByVal replyTo As String,
                              ByVal cc As String,
                              ByVal bcc As String,
                              ByVal mailSubject As String,
                              ByVal mailContent As String,
                              ByVal attachmentsPath As String,
                              ByVal imgsPath As String,
                              mSender As VelnoMex.TeamWork.MailSender,
                  Optional ByRef errmsg As String = "") As Boolean
        Dim _mailMessage As MailMessage = Nothing
        Try
            If mailTo = "" Then
                errmsg = "收件人未填写"
                Return False
            End If

            _mailMessage = New MailMessage()
            _mailMessage.From = New MailAddress(mailFrom)

            Dim mailTos As String() = mailTo.Split(New Char() {","c, ";"c})

            For Each s As String In mailTos

                If s <> "" Then
                    _mailMessage.[To].Add(ExtractMailAddress(s))
                End If
            Next

            If cc <> "" Then
                Dim ccs As String() = cc.Split(New Char() {","c, ";"c})
                For Each s As String In ccs
                    If s <> "" Then
                        _mailMessage.CC.Add(ExtractMailAddress(s))
                    End If
                Next
            End If

            If bcc <> "" Then
                Dim bccs As String() = bcc.Split(New Char() {","c, ";"c})
                For Each s As String In bccs
                    If s <> "" Then
                        _mailMessage.Bcc.Add(ExtractMailAddress(s))
                    End If
                Next
            End If
            If replyTo <> "" Then
                ' The replyTo string goes straight to ReplyToList.Add; unlike the recipient lists,
                ' it is not split here and does not pass through ExtractMailAddress.
                _mailMessage.ReplyToList.Add(replyTo)
            End If
            mailContent = Replace(mailContent, vbCrLf, "<br />")
            mailContent = Replace(mailContent, vbLf, "<br />")
            _mailMessage.Subject = mailSubject
            _mailMessage.Body = mailContent
            _mailMessage.BodyEncoding = System.Text.Encoding.UTF8
            _mailMessage.IsBodyHtml = True
            _mailMessage.Priority = MailPriority.Normal

            If attachmentsPath <> "" Then
                If Not AddAttachments(_mailMessage, attachmentsPath, errmsg) Then
                    errmsg += "附件添加失败"
                    Return False
                End If
            End If

            If imgsPath <> "" Then
                If Not AddImgsInBody(_mailMessage, imgsPath, errmsg) Then
                    errmsg += "插入图片失败"
                    Return False
                End If
            End If

            System.Net.ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate)
            ''根据附件调整发送的超时时间
            Dim AttachmentLen As Int64 = 0
            For Each obj As Attachment In _mailMessage.Attachments
                AttachmentLen = AttachmentLen + obj.ContentStream.Length
            Next

            ' SetSmtpClient rethrows on bad settings, and the outer Catch turns that into errmsg
            ' and a False result.
            Dim _smtp = SetSmtpClient(mSender)
            ' Uses this instance's timeOut, not a value from mSender, so the 8000 ms set by
            ' SetSmtpClient is replaced.
            _smtp.Timeout = Me.timeOut + (AttachmentLen / 1024 / 1024) * 9000
            Try
                _smtp.Send(_mailMessage)
                Return True
            Catch ex As System.Net.Mail.SmtpException
                errmsg = ex.Message
            Finally
                ' Disposed in every case because this client is created for a single call and is
                ' not kept.
                _smtp.Dispose()
            End Try
        Catch ex As Exception
            errmsg = ex.Message
        Finally
            If _mailMessage IsNot Nothing Then
                _mailMessage.Attachments.Dispose()
                _mailMessage.Dispose()
            End If
        End Try

        ' Reached after any recorded error; the only True result comes from inside the inner Try.
        Return False
    End Function
    ''' <summary>
    ''' Installed by both send methods as the process-wide certificate callback. A certificate is
    ''' accepted only when the chain, name and availability checks report no error; otherwise the
    ''' error flags are written to the console and the TLS handshake fails.
    ''' </summary>
    Shared Function ValidateServerCertificate(sender As Object, certificate As System.Security.Cryptography.X509Certificates.X509Certificate, chain As System.Security.Cryptography.X509Certificates.X509Chain, sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean


        If sslPolicyErrors = System.Net.Security.SslPolicyErrors.None Then


            Return True

        Else


            Console.WriteLine("Certificate error: {0}", sslPolicyErrors)


            Return False

        End If

    End Function
    ''' <summary>
    ''' 添加附件
    ''' </summary>
    ''' <param name="mailMessage"></param>
    ''' <param name="attachmentsPath">附件路径，多个通过分号分隔</param>
    ''' <param name="errMsg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AddAttachments(ByVal mailMessage As MailMessage, ByVal attachmentsPath As String, Optional ByRef errMsg As String = Nothing) As Boolean
        ' 判断空格。
        If attachmentsPath.Trim() = "" Then
            ' A list of only spaces passes the callers' empty-string check and ends here as
            ' success with nothing added.
            Return True
        End If

        Dim files() As String

        Try
            '文件路径用分号隔开的,所以下面用分号隔开
            files = attachmentsPath.Split(New Char() {";"c})
        Catch ex As Exception
            If errMsg IsNot Nothing Then
                errMsg = ex.Message
            End If
            Return False
        End Try

        If files.Length <= 0 Then
            Return False
        End If

        ' Each path is trimmed and missing files are skipped silently, so a list in which every
        ' file is missing still returns True with no attachments; the first failure to create or
        ' add an attachment stops the loop, and attachments already added stay on the message.
        For start As Integer = 0 To files.Length - 1
            Dim fileName As String = files(start).Trim()

            If (IO.File.Exists(fileName) = False) Then
                Continue For
            End If
            ' 生成一个附件
            Dim filedata As Attachment

            Try
                ' The call receives the full path, the bare file name from Path.GetFileName, and
                ' Base64 transfer encoding.
                filedata = AttachmentHelper.CreateAttachment(fileName, IO.Path.GetFileName(fileName), System.Net.Mime.TransferEncoding.Base64)
            Catch ex As Exception
                ' The message is stored only when the caller's variable is not Nothing, so a
                ' caller that passes Nothing gets no exception text.
                If errMsg IsNot Nothing Then
                    errMsg = ex.Message
                End If
                Return False
            End Try

            Try

            Catch
            End Try

            ' 添加到邮件中
            Try
                mailMessage.Attachments.Add(filedata)
            Catch ex As Exception
                If errMsg IsNot Nothing Then
                    errMsg = ex.Message
                End If

                Return False
            End Try
        Next
        Return True
    End Function
    ''' <summary>
    ''' 内嵌图片
    ''' </summary>
    ''' <param name="mailMessage"></param>
    ''' <param name="picsPath">图片文件路径，多个使用分号分隔</param>
    ''' <param name="errMsg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AddImgsInBody(ByVal mailMessage As MailMessage, ByVal picsPath As String, Optional ByRef errMsg As String = Nothing) As Boolean
        ' 判断空格。
        If picsPath.Trim() = "" Then
            Return True
        End If

        Dim files() As String

        Try
            '文件路径用分号隔开的,所以下面用分号隔开
            files = picsPath.Split(New Char() {";"c})
        Catch ex As Exception
            If errMsg IsNot Nothing Then
                errMsg = ex.Message
            End If

            Return False
        End Try

        If files.Length <= 0 Then
            Return False

        End If

        For start As Integer = 0 To files.Length - 1
            ' Paths are trimmed here, as attachment paths are, and missing files are skipped
            ' without error.
            files(start) = files(start).Trim()
            If (IO.File.Exists(files(start)) = False) Then
                Continue For
            End If

            ' 添加到邮件中
            Try

                ' 生成一个附件
                Dim ath As New Attachment(files(start), "application/octet-stream")
                ' Each image becomes an attachment whose ContentId is referenced by an <img> tag
                ' appended after a line break at the end of the body, so the images appear in path
                ' order after the text.
                mailMessage.Attachments.Add(ath)
                mailMessage.Body += "<br /><img src=""cid:" + ath.ContentId + """/>"
            Catch ex As Exception

                If errMsg IsNot Nothing Then
                    errMsg = ex.Message
                End If

                ' A failure returns False but leaves the images already added in the message and
                ' their tags in the body.
                Return False
            End Try
        Next
        Return True
    End Function
End Class
End Namespace
