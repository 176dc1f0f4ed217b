' Stores mail recipients (name, address, group) in one XML file under the application path and
' converts that file to and from lists of MailRecver. Forms read the whole list with
' ReadAllbSetting, edit it in memory, and save it with WriteAllbSetting, which replaces every
' stored Item. Group lists are not stored separately; they are derived from the recipients.
Imports System.Collections.Generic
Imports System.Xml
Imports System.IO
Imports VelnoMex.Utils
Imports VelnoMex.Constant

''' <summary>
'''  邮箱接收者
''' </summary>
Public Class MailRecver
    ''' <summary>
    '''  接收人姓名
    ''' </summary>
    Public name As String = ""

    ''' <summary>
    '''  接收人邮箱
    ''' </summary>
    Public mail As String = ""
    ''' <summary>
    ''' 分组
    ''' </summary>
    Public group As String = ""
End Class
Public Class MailRecverHelper
    Private Shared RECVER_XML As String = "Config/TeamworkConfig/MailRecver.xml"
    Public Const GroupALL As String = "全部"
    ''' <summary>
    ''' Blank groups become this name on load and are written back under it on save.
    ''' </summary>
    Public Const GroupUnknown As String = "未分组"
    ''' <summary>
    '''  返回某一个接收人
    ''' </summary>
    Public Shared Function GetRecver(ByVal lst As List(Of MailRecver), ByVal name As String) As MailRecver
        On Error Resume Next
        ' A linear scan that returns the first recipient whose name matches exactly, or Nothing
        ' when none does.
        For Each r As MailRecver In lst
            If r.name = name Then
                Return r
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    '''  获取所有的分组
    ''' </summary>
    Public Shared Function GetGroupList() As List(Of String)
        On Error Resume Next
        Dim lst As New List(Of MailRecver)()
        ReadAllbSetting(lst)
        Return GetGroupList(lst)
    End Function
    ''' <summary>
    '''  获取所有的分组
    ''' </summary>
    Public Shared Function GetGroupList(ByVal mlst As List(Of MailRecver)) As List(Of String)
        On Error Resume Next
        Dim rlt As New List(Of String)()
        For Each m As MailRecver In mlst
            ' Groups keep the order in which they first appear and duplicates are skipped; for
            ' example, groups A, B, A give [A, B].
            If m.group <> "" Then
                If Not rlt.Contains(m.group) Then
                    rlt.Add(m.group)
                End If
            End If
        Next

        Return rlt
    End Function
    ''' <summary>
    '''  载入所有设置
    ''' </summary>
    Public Shared Function ReadAllbSetting(ByRef lst As List(Of MailRecver)) As Boolean
        On Error Resume Next
        Dim doc As New XmlDocument()
        ' If loading fails, the resumed statements run against an empty document, so lst ends up
        ' cleared and empty.
        doc.Load(IO.Path.Combine(GLB.AppPath, RECVER_XML))
        lst.Clear()

        Dim subNodes As XmlNodeList = doc.GetElementsByTagName("Item")
        For i As Integer = 0 To subNodes.Count - 1
            Dim node As XmlNode = subNodes.Item(i)
            If node.Attributes("Name") Is Nothing Then
                Continue For
            End If
            Dim mail As New MailRecver()
            mail.name = node.Attributes.GetNamedItem("Name").Value
            ' A missing Mail or Group attribute makes GetNamedItem return Nothing. The failing
            ' statement is skipped, which leaves that field blank, and a blank group then becomes
            ' GroupUnknown.
            mail.mail = node.Attributes.GetNamedItem("Mail").Value
            mail.group = node.Attributes.GetNamedItem("Group").Value
            If mail.group = "" Then
                mail.group = GroupUnknown
            End If

            lst.Add(mail)
        Next

        doc = Nothing
        Return True
    End Function
    ''' <summary>
    '''  保存所有设置
    ''' </summary>
    ''' <param name="lst">设置列表</param>
    Public Shared Function WriteAllbSetting(ByVal lst As List(Of MailRecver)) As Boolean
        On Error GoTo L0
        ' A missing file is first created as an empty EmailTool/Items skeleton so the load and
        ' Items lookup below find the node.
        If Not IO.File.Exists(IO.Path.Combine(GLB.AppPath, RECVER_XML)) Then
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.Combine(GLB.AppPath, RECVER_XML)))
            Dim doc0 As New XmlDocument()
            Dim eleRoot As XmlElement = doc0.CreateElement("EmailTool")
            doc0.AppendChild(eleRoot)
            Dim eleItems As XmlElement = doc0.CreateElement("Items")
            eleRoot.AppendChild(eleItems)
            doc0.Save(IO.Path.Combine(GLB.AppPath, RECVER_XML))
        End If
        Dim doc As New XmlDocument()
        doc.Load(IO.Path.Combine(GLB.AppPath, RECVER_XML))
        Dim nodeRoot As XmlNode = doc.SelectSingleNode("/EmailTool/Items")

        ' RemoveAll clears the existing children so the file holds exactly the items in lst. Any
        ' error before the save jumps to L0 and returns False.
        nodeRoot.RemoveAll()


        For Each mailer As MailRecver In lst
            Dim eleItem As XmlElement = doc.CreateElement("Item")
            eleItem.SetAttribute("Name", mailer.name)
            eleItem.SetAttribute("Mail", mailer.mail)
            eleItem.SetAttribute("Group", mailer.group)
            nodeRoot.AppendChild(eleItem)
        Next

        doc.Save(IO.Path.Combine(GLB.AppPath, RECVER_XML))
        doc = Nothing
        Return True
L0:
        Return False
    End Function
End Class
