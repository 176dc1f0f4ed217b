' Helps users of ribbon buttons and forms. A help link for a control ID or a form name is fetched
' by an HTTP query, and the whole response body is used as the link. The link is opened only when
' it parses as an absolute http or https URL; otherwise an information message is shown. Tip text
' for a control is the description attribute found by a depth-first search of
' Constant.GLB.RibbonXml. Per-control first-use flags and a global tip switch are stored through
' AppSettingHelper in the "技巧" group, and a missing value reads as True.
Imports System.Net
Imports System.Text
Imports System.Threading
Imports System.IO
Imports System.Xml

Public Class Tip

    ''' <summary>
    ''' The same section name as SoftwareVersion passes, so both classes read and write one
    ''' AppSettingHelper section and are kept apart by group names.
    ''' </summary>
    Private Shared ini_section As String = "AppSetting"

    ''' <summary>
    ''' Acts only while Ctrl is held. It returns True whether the link opened or the no-tutorial
    ''' message showed, so a True result means the click was handled as a help request; False means
    ''' Ctrl was up.
    ''' </summary>
    Public Shared Function ShowCtrlHelp(ByVal control As Microsoft.Office.Core.IRibbonControl) As Boolean
        On Error Resume Next
        If Utils.KeyBoardHelper.IsCtrlON() Then
            Dim url As String = GetHelpUrl_ByControlID(control.Id)
            ' The link is server response text, so it is launched only after IsWebUrl accepts it;
            ' Process.Start would otherwise treat it as a file or command to run.
            If url = "" OrElse Not IsWebUrl(url) Then
                Utils.CommHelper.MSGTT("该修改暂时无教程信息", MsgBoxStyle.Information, "")
                Return True
            Else
                ' Trimmed because the response body can carry surrounding whitespace; IsWebUrl
                ' checks the trimmed form too, so both agree.
                Process.Start(url.Trim())
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' 显示功能的帮助信息
    ''' </summary>
    ''' <param name="control"></param>
    Public Shared Sub ShowHelp(ByVal control As Microsoft.Office.Core.IRibbonControl)
        On Error Resume Next
        Return

        Dim controlID As String = control.Id

        Dim tipText As String = ""
        Dim firstUrl As String = ""
        '是否可以显示技巧,没有单独设定，跟随函数计算器的设置
        If Not ReadIsEnableAllTip() Then Return

        '是否是第一次使用该控件
        If ReadIsFunFirst(controlID) Then
            WriteIsFunFirst(controlID, False)
        Else
            Return
        End If

        '获取该控件ID的技巧信息
        tipText = GetTip_By_ControlID(controlID)
        If tipText = "" Then Return
        tipText = tipText & vbCrLf & vbCrLf & ""
        '获取该控件ID的使用方法连接
        firstUrl = GetHelpUrl_ByControlID(controlID)
        If firstUrl = "" Then Return

        '首先检测是否有NoviceTip消息提示窗口显示，如果存在，杀死它
        Dim NoviceTip_FullPathName As String = IO.Path.Combine(Constant.GLB.AppPath, "NoviceTip.exe")
        Dim NoviceTip_Processes() As Process = Process.GetProcessesByName("NoviceTip")
        If NoviceTip_Processes.Length > 0 Then
            For Each p As Process In NoviceTip_Processes
                If p.StartInfo.FileName = NoviceTip_FullPathName Then
                    p.Kill()
                End If
            Next
        End If

        '显示消息NoviceTip.exe ControlID_str tipText helpUrl
        Dim novice_p As Process = New Process()
        novice_p.StartInfo.FileName = NoviceTip_FullPathName
        novice_p.StartInfo.Arguments = " " & Chr(34) & controlID & Chr(34) & " " & Chr(34) & tipText & Chr(34) & " " & Chr(34) & firstUrl & Chr(34)

        novice_p.Start()

    End Sub

    ''' <summary>
    ''' 跳转到窗体的帮助链接
    ''' </summary>
    ''' <param name="fmName"></param>
    Public Shared Sub GoToHelpLink(ByVal fmName As String)
        ' Any failure in the lookup or the launch is swallowed here, so a help click never raises
        ' to the caller.
        Try
            Dim url As String = GetHelpUrl_ByFormName(fmName)
            If url = "" OrElse Not IsWebUrl(url) Then
                Utils.CommHelper.MSGTT("该修改暂时无教程信息", MsgBoxStyle.Information, "")
                Exit Sub
            Else
                Process.Start(url.Trim())
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Needs an absolute URI with an http or https scheme. A relative path fails TryCreate, and an
    ''' absolute path such as C:\a.exe parses with the file scheme and is rejected.
    ''' </summary>
    Private Shared Function IsWebUrl(ByVal url As String) As Boolean
        If url Is Nothing Then Return False
        Dim parsed As Uri = Nothing
        If Not Uri.TryCreate(url.Trim(), UriKind.Absolute, parsed) Then Return False
        Return parsed.Scheme = Uri.UriSchemeHttp OrElse parsed.Scheme = Uri.UriSchemeHttps
    End Function

    ''' <summary>
    ''' 通过控件ID获取当前功能标题
    ''' </summary>
    ''' <param name="controlID"></param>
    Private Shared Function GetTip_By_ControlID(ByVal controlID As String) As String
        On Error Resume Next
        Dim tip As String = ""
        '加载XML
        Dim xml As XmlDocument = New System.Xml.XmlDocument
        ' The ribbon XML is parsed again on every call; with Resume Next, a parse failure leaves
        ' the search with nothing to find, so the result is "".
        xml.LoadXml(Constant.GLB.RibbonXml)

        '递归xml 获取tip值
        tip = GetNodeTipText(xml, controlID)
        xml = Nothing
        Return tip

    End Function

    ''' <summary>
    ''' Pre-order depth-first search: each child's id is checked, then its subtree is searched
    ''' before the next sibling, so the first match in document order wins. A node needs both id and
    ''' description attributes to match, but its children are searched either way; "" means no
    ''' match.
    ''' </summary>
    Private Shared Function GetNodeTipText(ByVal xmlNode As System.Xml.XmlNode, ByVal controlID As String) As String
        On Error Resume Next
        Dim nodeEnumerator As System.Collections.IEnumerator = xmlNode.ChildNodes.GetEnumerator()
        While nodeEnumerator.MoveNext()
            Dim currentNode As System.Xml.XmlNode = CType(nodeEnumerator.Current, System.Xml.XmlNode)
            If Not currentNode.Attributes("id") Is Nothing And Not currentNode.Attributes("description") Is Nothing Then
                If Not currentNode.Attributes("id").Value Is Nothing Then
                    If currentNode.Attributes("id").Value = controlID Then
                        Return currentNode.Attributes("description").Value
                    End If
                End If
            End If

            Dim str As String = GetNodeTipText(currentNode, controlID)
            If Not str = "" Then Return str
        End While
        ' Reached only when no match was found in this subtree; the enumerator is disposed if it
        ' supports it.
        If TypeOf nodeEnumerator Is IDisposable Then TryCast(nodeEnumerator, IDisposable).Dispose()
        Return ""
    End Function

    '通过控件ID获取帮助文档链接
    Public Shared Function GetHelpUrl_ByControlID(ByVal id As String) As String
        On Error Resume Next
        ' The id is appended to the query as is. If the request fails, result stays Nothing, which
        ' the callers' = "" tests treat as empty.
        Dim src As String = "http://help.example/exceltech/index.php?id=" & id
        Dim req As HttpWebRequest = WebRequest.Create(src)
        ' HttpWebRequest.Timeout is in milliseconds: 600 here, against 2000 for form-name lookups.
        req.Timeout = 600
        Dim encode As System.Text.Encoding = System.Text.Encoding.UTF8
        Dim response As HttpWebResponse = req.GetResponse()
        Dim stream As Stream = response.GetResponseStream()
        Dim reader As New StreamReader(stream, encode)
        Dim result As String = reader.ReadToEnd()
        reader.Close()
        stream.Close()
        Return result

    End Function


    '通过窗体名获取帮助文档链接
    Public Shared Function GetHelpUrl_ByFormName(ByVal formName As String) As String
        On Error Resume Next
        Dim src As String = "http://help.example/exceltech/index.php?formname=" & formName
        ' Starts as "", so a failed request returns "" rather than Nothing.
        Dim help_url As String = ""
        Dim req As HttpWebRequest = WebRequest.Create(src)
        req.Timeout = 2000
        Dim encode As System.Text.Encoding = System.Text.Encoding.UTF8
        Dim response As HttpWebResponse = req.GetResponse()
        Dim stream As Stream = response.GetResponseStream()
        Dim reader As New StreamReader(stream, encode)

        help_url = reader.ReadToEnd()
        reader.Close()
        stream.Close()
        Return help_url
    End Function

    ''' <summary>
    ''' 读取是否是该功能第一次使用
    ''' </summary>
    Public Shared Function ReadIsFunFirst(ByVal controlID As String) As Boolean
        ' A control never recorded counts as first use. Stored values come from Boolean.ToString,
        ' and a value Convert.ToBoolean cannot parse ends with the function's default False.
        On Error Resume Next
        Dim str As String = AppSettingHelper.GetValue(ini_section, "技巧", controlID, "")
        If str = "" Then
            Return True
        Else
            Return Convert.ToBoolean(str)
        End If
    End Function

    ''' <summary>
    ''' 写入是否是该功能第一次使用
    ''' </summary>
    Public Shared Function WriteIsFunFirst(ByVal controlID As String, ByVal isFirst As Boolean) As Boolean
        On Error Resume Next
        ' Passes on AppSettingHelper.SetValue's result; if it throws, Resume Next leaves the
        ' default False.
        Return AppSettingHelper.SetValue(ini_section, "技巧", controlID, isFirst.ToString)
    End Function

    ''' <summary>
    ''' Global tip switch in the same "技巧" group as the per-control flags; a missing value means
    ''' tips are on.
    ''' </summary>
    Public Shared Function ReadIsEnableAllTip() As Boolean
        On Error Resume Next
        Dim str As String = AppSettingHelper.GetValue(ini_section, "技巧", "是否启用全部技巧", "")

        If str = "" Then
            Return True
        Else
            Return Convert.ToBoolean(str)
        End If
    End Function

    Public Shared Function WriteEnableAllTip(ByVal b As Boolean) As Boolean
        On Error Resume Next
        Return AppSettingHelper.SetValue(ini_section, "技巧", "是否启用全部技巧", b.ToString)
    End Function

End Class
