' Saves a list of mail sender accounts to an XML file under the application path, while one
' built-in sender is kept only in shared memory. WriteAllbSetting creates the file with an empty
' EmailTool/Items skeleton if it is absent. It then reloads the file, clears Items and writes one
' Item element per sender. The built-in sender's password is set only in memory, through
' SetVelnoMexSenderMail.
Imports System.Xml
Imports System.IO
Imports VelnoMex.Constant
Public Class MailSender
    Public name As String = ""
    Public mail As String = ""
    Public pwd As String = ""
    Public smtp As String = ""
    Public port As String = ""
    Public enSSL As Boolean = False
End Class

Public Class MailSenderHelper

    Private Shared SENDER_XML As String = "Config/TeamworkConfig/MailSender.xml"

    Private Shared VelnoMexSenderMail As MailSender = New MailSender With {.mail = "sender@mailer.example", .name = "sender", .port = 25, .pwd = "", .smtp = "smtpdm.aliyun.com", .enSSL = True}

    Public Shared Function GetVelnoMexSenderMail() As String
        Return VelnoMexSenderMail.mail
    End Function
    Public Shared Sub SetVelnoMexSenderMail(_pwd As String)
        VelnoMexSenderMail.pwd = _pwd
    End Sub
    Public Shared Function WriteAllbSetting(ByVal lst As List(Of MailSender)) As Boolean
        ' Any runtime error jumps to the handler and returns False, including a file that lacks an
        ' Items node.
        On Error GoTo ErrorHandle
        Dim oDoc As XmlDocument
        Dim XmlNode As XmlNode
        Dim XmlEle As XmlElement
        Dim xl As XmlElement
        If Not File.Exists(Path.Combine(GLB.AppPath, SENDER_XML)) Then
            oDoc = New XmlDocument
            XmlEle = oDoc.CreateElement("EmailTool")
            oDoc.AppendChild(XmlEle)
            xl = oDoc.CreateElement("Items")
            XmlEle.AppendChild(xl)
            oDoc.Save(Path.Combine(GLB.AppPath, SENDER_XML))
        End If
        oDoc = New XmlDocument
        oDoc.Load(Path.Combine(GLB.AppPath, SENDER_XML))
        XmlNode = oDoc.SelectSingleNode("/EmailTool/Items")
        ' RemoveAll also clears attributes of Items, so the written list fully replaces earlier
        ' entries.
        XmlNode.RemoveAll()
        For Each cbs As MailSender In lst
            ' The built-in sender is never persisted, even when it appears in the list.
            If cbs.mail = VelnoMexSenderMail.mail Then Continue For
            XmlEle = oDoc.CreateElement("Item")
            XmlEle.SetAttribute("Name", cbs.name)
            XmlEle.SetAttribute("Mail", cbs.mail)
            XmlEle.SetAttribute("Pwd", MailSender.EncryptPwd(cbs.pwd))
            XmlEle.SetAttribute("Smtp", cbs.smtp)
            XmlEle.SetAttribute("Port", cbs.port)
            ' EnSSL is stored as "1" or "0" rather than True or False.
            XmlEle.SetAttribute("EnSSL", IIf(cbs.enSSL = True, "1", "0"))
            XmlNode.AppendChild(XmlEle)
        Next
        oDoc.Save(Path.Combine(GLB.AppPath, SENDER_XML))
        oDoc = Nothing
        Return True
ErrorHandle:
        Return False
    End Function
End Class
