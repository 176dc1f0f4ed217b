' Keeps the outgoing mail accounts in an XML file under the application path. ReadAllbSetting
' rebuilds a caller's list with the built-in default sender first, then each stored Item with its
' password decrypted. WriteAllbSetting writes the list back, encrypting passwords and leaving out
' the default sender, so a later read yields the same accounts. GetSender finds an account in such
' a list by address.
Imports System.IO
Imports System.Xml
Imports VelnoMex.Constant

Public Class MailSenderHelper
    Private Shared SENDER_XML As String = "Config/TeamworkConfig/MailSender.xml"
    ''' <summary>
    ''' Built-in default account shared by all callers; it is never written to the file, and its
    ''' password is set only at run time through SetVelnoMexSenderMail.
    ''' </summary>
    Private Shared VelnoMexSenderMail As MailSender = New MailSender With {.mail = "generalmail@mailer.example", .name = "defaultsender", .port = (25), .pwd = "", .smtp = "smtpdm.aliyun.com", .enSSL = 1}

    Public Shared Function GetSender(lst As List(Of MailSender), mail As String) As MailSender
        On Error Resume Next

        ' Linear scan that returns the first account whose address matches exactly, or Nothing
        ' when none does.
        For Each l As MailSender In lst
            If l.mail = mail Then Return l
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' 获取默认的发送者邮箱
    ''' </summary>
    Public Shared Function GetVelnoMexSenderMail() As String
        Return VelnoMexSenderMail.mail
    End Function

    Public Shared Sub SetVelnoMexSenderMail(_pwd As String)
        VelnoMexSenderMail.pwd = _pwd
    End Sub

    Public Shared Function ReadAllbSetting(ByRef lst As List(Of MailSender)) As Boolean
        On Error Resume Next
        Dim doc As XmlDocument
        Dim node As XmlNode
        Dim nodelist As XmlNodeList
        Dim item As XmlNode

        Dim x As Integer
        Dim sender As MailSender

        doc = New XmlDocument
        ' Under Resume Next, a failed Load still goes on to clear the list and add the default
        ' sender, so a missing file yields only that entry and True.
        doc.Load(Path.Combine(GLB.AppPath, SENDER_XML)) : lst.Clear() : lst.Add(VelnoMexSenderMail)

        nodelist = doc.GetElementsByTagName("Item")

        For x = 0 To nodelist.Count - 1
            item = nodelist.Item(x)
            ' Items without a Name attribute are skipped; any other missing attribute makes its
            ' line fail and, under Resume Next, leaves that field unset.
            If item.Attributes("Name") Is Nothing Then Continue For
            sender = New MailSender
            sender.name = item.Attributes.GetNamedItem("Name").Value
            sender.mail = item.Attributes.GetNamedItem("Mail").Value
            sender.pwd = item.Attributes.GetNamedItem("Pwd").Value
            sender.smtp = item.Attributes.GetNamedItem("Smtp").Value
            sender.port = item.Attributes.GetNamedItem("Port").Value
            ' SSL is on only when the trimmed value is exactly 1.
            sender.enSSL = IIf(item.Attributes.GetNamedItem("EnSSL").Value.Trim() = "1", True, False)

            sender.pwd = MailSender.DecryptPwd(sender.pwd)

            lst.Add(sender)
        Next

        doc = Nothing
        Return True
    End Function

    Public Shared Function WriteAllbSetting(ByVal lst As List(Of MailSender)) As Boolean
        ' Any error jumps to L0 and returns False; because Save comes last, a failure before it
        ' leaves the stored list as it was.
        On Error GoTo L0
        Dim doc As XmlDocument
        Dim root As XmlElement
        Dim nodeOnline As XmlNode

        Dim listRoot As XmlElement

        ' Builds an empty EmailTool/Items skeleton first so that the load and the Items lookup
        ' below succeed.
        If Not File.Exists(Path.Combine(GLB.AppPath, SENDER_XML)) Then
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(GLB.AppPath, SENDER_XML)))
            Dim tmpdoc As New XmlDocument
            Dim tmproot = tmpdoc.CreateElement("EmailTool")
            tmpdoc.AppendChild(tmproot)
            listRoot = tmpdoc.CreateElement("Items")
            tmproot.AppendChild(listRoot)
            tmpdoc.Save(Path.Combine(GLB.AppPath, SENDER_XML))
        End If


        doc = New XmlDocument
        doc.Load(Path.Combine(GLB.AppPath, SENDER_XML))
        nodeOnline = doc.SelectSingleNode("/EmailTool/Items")
        ' Drops the old entries so the file holds only the passed list.
        nodeOnline.RemoveAll()

        For Each l As MailSender In lst
            '不存默认发送者
            If l.mail = VelnoMexSenderMail.mail Then Continue For
            Dim sender = doc.CreateElement("Item")
            sender.SetAttribute("Name", l.name)
            sender.SetAttribute("Mail", l.mail)
            sender.SetAttribute("Pwd", MailSender.EncryptPwd(l.pwd))
            sender.SetAttribute("Smtp", l.smtp)
            sender.SetAttribute("Port", l.port)
            sender.SetAttribute("EnSSL", IIf(l.enSSL, "1", "0"))

            nodeOnline.AppendChild(sender)
        Next

        doc.Save(Path.Combine(GLB.AppPath, SENDER_XML))
        doc = Nothing
        Return True
L0:
        Return False
    End Function

End Class
