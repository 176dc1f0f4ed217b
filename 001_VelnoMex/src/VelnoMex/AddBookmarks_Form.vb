Imports System.Text.RegularExpressions

Namespace VelnoMex
''' <summary>
''' 生成书签
''' </summary>
''' <remarks></remarks>
Public Class AddBookmarks_Form

    ''' <summary>
    ''' When isCloseForm is True the handler updates the label and bar, then shows msg in a message
    ''' box and sets DialogResult to OK.
    ''' </summary>
    Public Delegate Sub ShowProgressDel(isCloseForm As Boolean, msg As String, progressV As Integer)

    Public myDoc As Microsoft.Office.Interop.Word.Document = Nothing

    Private thread As Threading.Thread = Nothing

    ''' <summary>
    ''' 加载窗体
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub AddBookmarks_Form_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' 窗体显示出来了
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub AddBookmarks_Form_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        On Error Resume Next
        '加载成功
        If myDoc IsNot Nothing Then
            ' The scan runs on its own thread so Shown returns and the window can paint;
            ' FormClosing refuses to close while this thread is alive.
            thread = New System.Threading.Thread(New Threading.ThreadStart(AddressOf ThreadFunc))
            thread.Start()
        Else
            Dialogs.MessageDialogs.MsgBoxEx("缺少参数", MsgBoxStyle.OkOnly, "提示")
            ' Setting DialogResult closes a form shown as a dialog, so it ends with Cancel when no
            ' document was given.
            DialogResult = DialogResult.Cancel
        End If
    End Sub


    ''' <summary>
    ''' 关闭窗体
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub AddBookmarks_Form_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If thread IsNot Nothing Then
            ' Bookmarks are added and the document is saved on that thread, so closing is
            ' cancelled until it finishes; the thread itself closes the form when it is done.
            If thread.IsAlive And Threading.Thread.CurrentThread IsNot thread Then
                Dialogs.MessageDialogs.MsgBoxEx("线程正在运行，不能停止，等待它结束...", MsgBoxStyle.OkOnly, "提示")
                e.Cancel = True
            Else
                '线程没有运行，直接关闭
            End If
        Else
            '线程还没有开始，直接关闭
        End If
    End Sub

    ''' <summary>
    ''' 显示进度 或 关闭窗体
    ''' </summary>
    ''' <param name="isCloseForm">关闭窗体</param>
    ''' <param name="msg">进度信息或关闭信息</param>
    ''' <param name="progressV">进度条进度</param>
    ''' <remarks></remarks>
    Private Sub ShowProgress(ByVal isCloseForm As Boolean, ByVal msg As String, ByVal progressV As Integer)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New ShowProgressDel(AddressOf ShowProgress), isCloseForm, msg, progressV)
            Exit Sub
        End If
        On Error Resume Next
        Label1.Text = msg
        ' The bar keeps its default 0 to 100 range; an out-of-range value raises an error that On
        ' Error Resume Next skips.
        ProgressBar1.Value = progressV
        If isCloseForm Then
            Dialogs.MessageDialogs.MsgBoxEx(msg, MsgBoxStyle.OkOnly, "提示")
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' 后台线程：给文档创建书签并保存文档
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ThreadFunc()
        On Error Resume Next
        '进度条更新
        Dim delFunc As New ShowProgressDel(AddressOf ShowProgress)

        If myDoc Is Nothing Then
            delFunc.Invoke(True, "创建书签失败！请先指定文档：" + Err.Description, 0)
            Exit Sub
        End If

        Dim delCount As Integer = 0
        ' delCount comes back as the total number of placeholder matches, counted before any
        ' bookmark is tried.
        Dim addCount As Integer = AddBookmarks(myDoc, delFunc, delCount)
        ' The document is saved whatever number of bookmarks succeeded.
        myDoc.Save()

        delFunc.Invoke(True, "新增书签：" & addCount & "\疑似重复：" & delCount & "\点击确定关闭程序", 100)
    End Sub

    ''' <summary>
    ''' 给文档添加书签，返回正确创建的数量。创建规则：疑似重复 或 连续下划线：(\_\_\_\_+)(\w+)(\_\_\_\_+)，处理：去掉多余的_和空格作为书签名
    ''' </summary>
    ''' <param name="doc"></param>
    ''' <param name="delFunc">进度条委托</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AddBookmarks(ByVal doc As Microsoft.Office.Interop.Word.Document, ByVal delFunc As ShowProgressDel, ByRef delCount As Integer) As Integer
        Dim paraCount As Integer = doc.Paragraphs.Count
        delFunc.Invoke(False, "开始创建书签，总计：" & paraCount & "段...", 1)
        '遍历所有段落
        Dim paraIndex As Integer = 0
        Dim tempDelCount As Integer = 0
        Dim addCount As Integer = 0
        Dim dicIgnore As New Dictionary(Of String, Integer)
        Try
            For Each para As Microsoft.Office.Interop.Word.Paragraph In doc.Paragraphs
                Dim paraText As String = para.Range.Text

                '进度
                paraIndex = paraIndex + 1
                ' Percent uses floating division then CInt rounding, e.g. paragraph 1 of 3 gives
                ' 33. An empty document never enters the loop, so paraCount zero is never divided
                ' by.
                delFunc.Invoke(False, "段落：" & paraIndex & "/" & paraCount & "\疑似重复：" & tempDelCount & "...", CInt(paraIndex / paraCount * 100))

                ' Paragraph text includes the closing paragraph mark; paragraphs of three
                ' characters or fewer are dropped.
                If paraText.Length <= 3 Then
                    Continue For
                End If
                ' Skips paragraphs with no underscore.
                If paraText.IndexOf("_") < 0 Then
                    Continue For
                End If
                ' Four or more underscores, a name of word characters, slashes or hyphens, then
                ' four or more underscores. Since \w also matches underscore, surplus underscores
                ' before the closing run end up in bn.
                Dim matches As MatchCollection = Regex.Matches(paraText, "(?<bf>____+)(?<bn>[\w/-]+)(?<bl>____+)", RegexOptions.None)
                Dim paraStart As Integer = para.Range.Start
                tempDelCount = tempDelCount + matches.Count
                For Each match As Match In matches
                    Try
                        '段落内截取
                        Dim bt As String = match.Value
                        bt = bt.Substring(1, bt.Length - 2)
                        '全文截取
                        Dim bookmarkName As String = match.Value
                        ' Example: "____ab____" becomes "_ab_", then "ab", then "_ab" (a hidden bookmark's name).
                        bookmarkName = "_" & bookmarkName.Replace("___", "").Replace("_", "").Replace("_", "")

                        ' The first occurrence of a name gets the suffix _一, later ones _2, _3 and
                        ' so on, keeping names distinct within one run.
                        If dicIgnore.ContainsKey(bookmarkName) Then
                            Dim ignoreIndex As Integer = dicIgnore(bookmarkName)
                            ignoreIndex = ignoreIndex + 1
                            dicIgnore(bookmarkName) = ignoreIndex
                            bookmarkName = bookmarkName & "_" & ignoreIndex
                        Else
                            dicIgnore.Add(bookmarkName, 1)
                            bookmarkName = bookmarkName & "_一"
                        End If


                        ' Match offsets are relative to the paragraph text, so adding the
                        ' paragraph start gives document positions; the range includes the
                        ' underscores.
                        Dim bSt As Integer = paraStart + match.Index
                        Dim bEd As Integer = bSt + match.Length
                        Dim rng As Microsoft.Office.Interop.Word.Range = doc.Range(bSt, bEd)
                        doc.Bookmarks.Add(bookmarkName, rng)
                        addCount = addCount + 1
                    Catch ex As Exception
                        ' A failed bookmark skips only this match and is not counted in addCount.
                        Continue For
                    End Try
                Next
            Next
        Catch ex As Exception
            ' An error while walking paragraphs stops the scan; counts gathered so far are still
            ' returned and the caller still saves.
            delFunc.Invoke(True, "创建书签失败:" & ex.Message, 0)
        End Try
        delCount = tempDelCount
        Return addCount
    End Function

End Class
End Namespace
