' Deletes the prefixed bookmarks from a Word document on a background thread while this dialog
' shows progress. The caller assigns myDoc before showing the form, and Shown starts the worker
' thread. The worker walks the bookmarks, deletes the matching ones, saves the document and sends
' progress through ShowProgressEx. ShowProgressEx runs each update on the UI thread, and its final
' call closes the dialog with OK.
Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Forms

Namespace VelnoMex
Public Class DelBookmarks_Form
    ''' <summary>Prefix of the bookmarks the Word tools fill (see GenWord_Form), the ones deleted here.</summary>
    Private Const g_pre_compare_tag As String = "BM4T"


    Public Delegate Sub ShowProgressDel(ByVal isCloseForm As Boolean, ByVal msg As String, ByVal progressV As Integer)

    ''' <summary>
    ''' Must be set before the form is shown; if it is Nothing, Shown reports an error and cancels
    ''' the dialog instead of starting the worker.
    ''' </summary>
    Public myDoc As Microsoft.Office.Interop.Word.Document = Nothing '文档
    Private MyThread As Thread = Nothing

    Private Sub DelBookmarks_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub DelBookmarks_Form_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        On Error Resume Next

        If (myDoc IsNot Nothing) Then
            MyThread = New Thread(AddressOf DeleteBookmark)
            MyThread.Start()
        Else
            MsgBox("打开要处理的文档错误！")
            Me.DialogResult = DialogResult.Cancel
            Exit Sub
        End If
      
    End Sub

    '关闭窗口事件
    Private Sub DelBookmarks_Form_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If (Not MyThread Is Nothing) Then

            ' Closing is refused while the worker runs, so the document is not left mid-deletion; the
            ' worker itself closes the dialog when it is done.
            If (MyThread.IsAlive()) And Thread.CurrentThread IsNot MyThread Then
                MsgBox("外工程 正在打开或导出中，请稍候")
                e.Cancel = True
            Else


            End If

        Else

        End If



    End Sub


    Private Sub ShowProgressEx(ByVal isCloseForm As Boolean, ByVal msg As String, ByVal progressV As Integer)

        If (Me.InvokeRequired) Then
            ' BeginInvoke queues this same method on the UI thread and returns at once, so the
            ' worker never waits for the screen to update.
            Me.BeginInvoke(New ShowProgressDel(AddressOf ShowProgressEx), isCloseForm, msg, progressV)
            Exit Sub
        End If

        On Error Resume Next

        Label1.Text = msg
        ProgressBar1.Value = progressV
        If (isCloseForm) Then
            MsgBox(msg)
            Me.DialogResult = DialogResult.OK
        End If

    End Sub

    Private Sub DeleteBookmark()

        On Error Resume Next
        Dim showP As ShowProgressDel = New ShowProgressDel(AddressOf ShowProgressEx)
        Dim myTotal As Integer

        If (myDoc Is Nothing) Then
            showP.Invoke(True, "标注文件为空 错误" & Err.Description, 0)
            Exit Sub
        End If

        ' The document is saved only after every deletion has been tried, and the number deleted
        ' is reported.
        myTotal = DeleteBookmark(myDoc, showP)
        myDoc.Save()
        showP.Invoke(True, "共操作比较标注数量：" & myTotal & "  条", 100)

    End Sub
    '返回1-操作数量
    Private Function DeleteBookmark(ByVal doc As Microsoft.Office.Interop.Word.Document, ByVal showP As ShowProgressDel) As Integer

        On Error Resume Next
        Dim myDel As Integer = 0
        Dim count As Integer = doc.Bookmarks.Count
        Dim book1 As Microsoft.Office.Interop.Word.Bookmark
        Dim i As Integer

        ' Going from the last index down keeps the lower indices valid after a delete shifts the
        ' collection.
        For i = count To 1 Step -1
            book1 = doc.Bookmarks.Item(i)

            ' Matches only names that start with the prefix: "BM4T7" matches, "xBM4T" does not.
            If (book1.Name.IndexOf(g_pre_compare_tag) = 0) Then
                myDel = myDel + 1
                book1.Delete()
                ' The percentage is taken against all bookmarks, not just matches: with 50
                ' bookmarks and 10 matches the bar ends at 20, and the final report then sets it
                ' to 100.
                showP.Invoke(False, "正在删除比较标注 " & myDel & " /" & count & " ", CInt((myDel / count) * 100))
            End If

        Next

        DeleteBookmark = myDel

    End Function


End Class
End Namespace
