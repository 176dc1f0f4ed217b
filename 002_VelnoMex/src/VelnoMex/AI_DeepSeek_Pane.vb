Imports System.IO
Imports System.Net.Http
Imports System.Web
Imports VelnoMex.Utils
Imports VelnoMex.Constant.GLB
Imports Markdig
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms
Imports Newtonsoft.Json
Namespace VelnoMex
Public Class AI_DeepSeek_Pane

    Public Sub New()
        Mybase.New()

        '此调用是设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化。
        ' Init is left to the host pane (AI_Pane.ChangeView), so the browser starts once and each
        ' posted code runs once.
    End Sub

    ''' <summary>
    ''' Single source for both the navigation target and the origin check, so the two cannot
    ''' disagree.
    ''' </summary>
    Private Const ChatUrl As String = "https://chat.deepseek.com/"

    Public Sub Init()
        InitializeWebView2Async()
    End Sub

    Private Shared Function IsChatOrigin(source As String) As Boolean
        Dim sourceUri As Uri = Nothing
        If Not Uri.TryCreate(source, UriKind.Absolute, sourceUri) Then
            Return False
        End If
        Dim chatUri As New Uri(ChatUrl)
        Return String.Equals(sourceUri.GetLeftPart(UriPartial.Authority), chatUri.GetLeftPart(UriPartial.Authority), StringComparison.OrdinalIgnoreCase)
    End Function


    ''' <summary>
    ''' Acts only on messages from the chat origin. The user must confirm, with No as the default
    ''' button, before the text is handed to VBAExcuter.ExecVBA, which reports failure through err.
    ''' </summary>
    Private Sub Wv_WebMessageReceived(sender As Object, e As CoreWebView2WebMessageReceivedEventArgs)
        Try
            If Not IsChatOrigin(e.Source) Then
                Return
            End If
            ' TryGetWebMessageAsString throws when the posted message is not a string; the Catch
            ' below turns that into a failure message box.
            Dim cmd As String = e.TryGetWebMessageAsString()
            If MessageBox.Show("是否执行以下AI生成的VBA代码？" & vbCrLf & vbCrLf & cmd, "确认执行", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                Return
            End If
            Dim err As String = ""
            ' ExecVBA returns False on failure and fills err, which is appended to the failure
            ' message below.
            Dim success As Boolean = VBAExcuter.ExecVBA(cmd, err)
            If success = False Then
                MsgBox("批量执行AI生成的VBA命令失败！" & err)
            Else
                xlApp.StatusBar = "批量执行AI生成的VBA命令完成！"
            End If

        Catch ex As Exception
            MsgBox("批量执行AI生成的VBA命令失败！" & ex.Message)
        End Try
    End Sub
    Private Async Sub OnContentLoaded(sender As Object, e As CoreWebView2DOMContentLoadedEventArgs)
        ' Removes the first element with this class after every DOMContentLoaded, which means on
        ' each page load inside the view.
        Dim js As String = $"document.getElementsByClassName('d8ed659a')[0].remove();"
        Await webView.CoreWebView2.ExecuteScriptAsync(js)
    End Sub
    ''' <summary>
    ''' Declared Async Sub, so callers cannot await it. Errors are therefore caught and shown here
    ''' rather than passed back to Init.
    ''' </summary>
    Private Async Sub InitializeWebView2Async()
        Try
            ' 确保目标目录存在
            Dim userDataPath As String = Path.Combine(AppPath, "deepseek")
            If Directory.Exists(userDataPath) = False Then
                Directory.CreateDirectory(userDataPath)
            End If

            ' 1. 设置WebView2用户数据文件夹
            Dim env As CoreWebView2Environment = Await CoreWebView2Environment.CreateAsync(Nothing, userDataPath, Nothing)


            ' 2. 初始化WebView2
            Await webView.EnsureCoreWebView2Async(env)

            ' 3. 导航到URL
            AddHandler webView.CoreWebView2.WebMessageReceived, AddressOf Wv_WebMessageReceived
            ' Both handlers are attached before Navigate, so events from the first page load are
            ' not missed.
            AddHandler webView.CoreWebView2.DOMContentLoaded, AddressOf OnContentLoaded
            webView.CoreWebView2.Navigate(ChatUrl)
        Catch ex As Exception
            ' 错误处理
            MessageBox.Show($"WebView2初始化错误: {ex.ToString()}")
        End Try
    End Sub


End Class
End Namespace
