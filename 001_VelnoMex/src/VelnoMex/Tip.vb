' Finds help links for ribbon controls and forms. It sends the control ID or form name to a help
' server over HTTP and keeps the reply only if it parses as an absolute http or https URL.
' ShowCtrlHelp opens that link, but only when MessageDialogs.Debugger() returns True. A second
' lookup searches an embedded XML resource recursively for a node whose UrlTag matches.
' GetAllForms creates each exported form type to write its Name to a text file.
Imports System.Reflection
Imports System.Text
Imports System.IO
Imports System.Net
Imports Dialogs
''1.窗体用作软件帮助的Gif教程。
''2.窗体用于显示软件帮助文档内容；窗体的名称使用软件界面中的控件的标识-例如一个叫Tab1的Ribbon选项卡的名称使用FFTab1命名。按钮使用FFBtn1
Namespace VelnoMex
Public Class Tip
    Private Shared _FF_CELL_SERVER As String = "www.addinhelp.example"
#Region "获取在线帮助文字或文件路径"

    Public Shared Function ShowCtrlHelp(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean
        On Error Resume Next

        ' When Debugger() is False nothing happens and False is returned. Otherwise True is
        ' returned whether or not a URL was found.
        If MessageDialogs.Debugger() = True Then
            Dim url As String = GetCtrlHelpUrl(control.Id)
            If url = "" Then
                MessageDialogs.ShowMessage("功能正在开发中，敬请期待……", MsgBoxStyle.Information)
                Return True
            Else
                Process.Start(url)
                Return True
            End If
        Else
            Return False
        End If
    End Function

#Region "库函数"

#Region "使用cell.xml通过标识获取链接"
    ''' <summary>
    ''' 使用cell.xml通过标识获取链接
    ''' </summary>
    ''' <param name="controlID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetUrlByControlID_Xml(ByVal controlID As String) As String
        On Error Resume Next
        Dim url As String = ""
        Dim xmlDoc As New Xml.XmlDocument
        ' If the resource fails to parse, Resume Next skips the error and the empty document has
        ' no children, so the search returns "".
        xmlDoc.LoadXml(Resources2.ImageResources.cell())

        url = GetCtrlUrl(xmlDoc, controlID)
        xmlDoc = Nothing
        Return url
    End Function
    ''' <summary>
    ''' 获取下属的节点的标签符合的属性
    ''' </summary>
    ''' <param name="node"></param>
    ''' <param name="tagName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetCtrlUrl(ByVal node As Xml.XmlNode, ByVal tagName As String) As String
        On Error Resume Next
        Dim x As Xml.XmlNode
        ' The search is depth-first: a node is checked before its descendants, so the first match
        ' in document order wins. A node matches only when it has both UrlTag and Href.
        For Each x In node.ChildNodes
            If x.Attributes("UrlTag") Is Nothing = False And x.Attributes("Href") Is Nothing = False Then
                If Not x.Attributes("UrlTag").Value Is Nothing Then
                    If x.Attributes("UrlTag").Value = tagName Then

                        Return x.Attributes("Href").Value
                    End If
                End If
            End If
            ' A match found in the subtree ends the whole loop. A "" result means keep looking at
            ' the next sibling.
            Dim temp As String = GetCtrlUrl(x, tagName)
            If temp <> "" Then
                Return temp
            End If
        Next
        Return ""
    End Function
#End Region

#Region "使用UrlTag.xml通过标识获取链接"

    Private Shared Function GetCtrlHelpUrl(ByVal controlID As String) As String
        '-------------临时的使用url直接显示帮助内容，选项卡，按钮等有子菜单的不合理，应在窗体中使用子菜单显示-------================
        On Error Resume Next
        ' The control ID is sent as the strCmoName query value. The reply body is read as the help
        ' URL itself.
        Dim requestUrl As String = "http://" & _FF_CELL_SERVER & "/Cyneza_Front/Data/SERVERConfigs/help_left.aspx?strCmoName=" & controlID

        Dim res As String = ""
        Dim encoder As Encoding = Encoding.UTF8

        ' Create HttpWebRequest object.
        Dim request As HttpWebRequest = HttpWebRequest.Create(requestUrl)
        ' Timeout is in milliseconds. If GetResponse throws, the following reads also fail and are
        ' skipped, so res stays "" and ToWebUrl returns "".
        request.Timeout = 600

        '获取数据
        Dim response As HttpWebResponse = request.GetResponse()
        Dim Stream As Stream = response.GetResponseStream()
        Dim MyStreamReader As New StreamReader(Stream, encoder)
        res = MyStreamReader.ReadToEnd()
        MyStreamReader.Close()
        Stream.Close()

        Return ToWebUrl(res)
    End Function

    Private Shared Function ToWebUrl(ByVal text As String) As String
        Dim parsed As Uri = Nothing
        ' Only absolute http and https addresses pass. A relative path fails TryCreate, and an ftp
        ' address parses but fails the scheme check, so both give "".
        If Uri.TryCreate(text, UriKind.Absolute, parsed) AndAlso (parsed.Scheme = Uri.UriSchemeHttp OrElse parsed.Scheme = Uri.UriSchemeHttps) Then
            Return parsed.AbsoluteUri
        End If
        Return ""
    End Function

    Public Shared Function GetHelpUrl_ByFormName(ByVal formName As String) As String
        On Error Resume Next

        ' This matches GetCtrlHelpUrl but uses a different server page, keys on the form name, and
        ' waits up to 2000 ms.
        Dim requestUrl As String = "http://" & _FF_CELL_SERVER & "/Cyneza_Front/Data/SERVERConfigs/help_content.aspx?strCmoName=" & formName

        Dim res As String = ""
        Dim encoder As Encoding = Encoding.UTF8

        ' Create HttpWebRequest object.
        Dim request As HttpWebRequest = HttpWebRequest.Create(requestUrl)
        request.Timeout = 2000

        '获取数据
        Dim response As HttpWebResponse = request.GetResponse()
        Dim Stream As Stream = response.GetResponseStream()
        Dim MyStreamReader As New StreamReader(Stream, encoder)
        res = MyStreamReader.ReadToEnd()
        MyStreamReader.Close()
        Stream.Close()

        Return ToWebUrl(res)
    End Function

#End Region

    Public Shared Sub GetAllForms()
        Dim list As New List(Of String)

        ' Only public types of this assembly are scanned. BaseType is compared directly, so only
        ' direct subclasses of MyForm or Form are found, and each type can match at most one of
        ' the two checks.
        Dim vTypes() As Type = System.Reflection.Assembly.GetExecutingAssembly.GetExportedTypes
        For Each vType As Type In vTypes
            If vType.BaseType Is GetType(MyForm) Then
                Try
                    ' Each form is built with its parameterless constructor. Types without one
                    ' throw, and the empty Catch skips them. Using disposes the instance once its
                    ' Name has been read.
                    Using fm As MyForm = DirectCast(Activator.CreateInstance(vType), MyForm)
                        list.Add(fm.Name)
                    End Using
                Catch ex As Exception
                End Try
            End If

            If vType.BaseType Is GetType(Form) Then
                Try
                    Using fm As Form = DirectCast(Activator.CreateInstance(vType), Form)
                        list.Add(fm.Name)
                    End Using
                Catch ex As Exception
                End Try
            End If

        Next

        Dim path As String = "D:\我的项目\界面窗体命名.txt"
        ' False means the file is overwritten, with one form name per line.
        Using sw As New StreamWriter(path, False)
            For Each s As String In list
                sw.WriteLine(s)
            Next
        End Using
    End Sub

#End Region

#End Region

End Class
End Namespace
