Imports System.ComponentModel
Imports System.Net
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports System.IO

Public Class Update_Form

    ''' <summary>
    ''' Progress reporting and cancellation are turned on here because Shown starts the worker right
    ''' after Load. Without them, ReportProgress and CancelAsync would throw.
    ''' </summary>
    Private Sub Update_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.LvFiles.Columns.Clear()
        Me.LvFiles.Columns.Add("文件", 220)

        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True

    End Sub

    ''' <summary>
    ''' While the worker runs, closing is refused. The only way to stop early is Button1, which
    ''' calls CancelAsync, and the worker then finishes through RunWorkerCompleted.
    ''' </summary>
    Private Sub Update_Form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If BackgroundWorker1.IsBusy Then
            e.Cancel = True
            MsgBox("请等待下载任务完成，或点击取消按钮，取消下载任务。", vbInformation, "软件商账户管理")
        End If
    End Sub

    ''' <summary>
    ''' The download starts as soon as the form is visible. The button caption switches to cancel
    ''' here, and RunWorkerCompleted switches it back to close.
    ''' </summary>
    Private Sub Update_Form_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Button1.Text = "取消"
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        UpdateSoftware(BackgroundWorker1, e)
    End Sub
    ''' <summary>
    ''' Runs on the worker thread. Each branch ends in one of three ways: it sets e.Result to a
    ''' message, it sets e.Cancel, or it leaves e.Result as Nothing. RunWorkerCompleted uses which
    ''' one happened to decide between showing a message and closing. Under On Error Resume Next, a
    ''' failing statement is skipped rather than ending the method.
    ''' </summary>
    Private Sub UpdateSoftware(bc As BackgroundWorker, ByRef e As DoWorkEventArgs)
        On Error Resume Next
        bc.ReportProgress(1, "正在连接……")
        Dim sinfo As String = ""

        ' When no update is needed, a non-empty sinfo holds a message from the check. An empty
        ' sinfo means the installed version is current.
        If SoftwareVersion.isNeedUpdate(sinfo) = False Then
            If sinfo <> "" Then
                bc.ReportProgress(1, "检测新版本：" & sinfo)
                e.Result = "检测新版本：" & sinfo
            Else
                bc.ReportProgress(100, "您已经拥有最新版本，无需升级。")
                e.Result = "您已经拥有最新版本，无需升级。"
            End If

            Exit Sub
        Else
            Dim sver As String = ""
            ' GetServerUpdateFp returns the package location. When it returns an empty string,
            ' sver carries the text to show instead.
            Dim verfolder As String = SoftwareVersion.GetServerUpdateFp(sver)

            If verfolder = "" Then
                bc.ReportProgress(1, sver)
                e.Result = sver
                Exit Sub
            ElseIf (verfolder.Trim.Length = 0) Then '暂无更新信息
                bc.ReportProgress(1, "暂无更新信息，请登录管理员后台查看。")
                e.Result = "暂无更新信息，请登录管理员后台查看。"
                Exit Sub
            End If
            bc.ReportProgress(5, "等待更新程序下载完成...")
            ' The ListView belongs to the UI thread, so the Add call is marshalled through Invoke.
            ' Only the file name is listed: "a/b/setup.exe" shows as "setup.exe".
            Me.Invoke(New Func(Of String, ListViewItem)(AddressOf Me.LvFiles.Items.Add), GetFilename(verfolder))
            ' Cancellation is checked once more before any network traffic starts.
            If bc.CancellationPending Then
                bc.ReportProgress(0, "下载已停止或取消")
                e.Cancel = True
            Else
                bc.ReportProgress(10, "正在下载...请不要关闭软件...")
                '执行更新包
                DownLoadRemoteUpdate(verfolder, bc, e)
            End If

        End If
        Exit Sub
    End Sub

    '执行更新包
    Private Sub DownLoadRemoteUpdate(ByVal spath As String, bc As BackgroundWorker, ByRef e As DoWorkEventArgs)
        ' Downloads the package at spath and runs it. Every failure sets e.Result to a message,
        ' which RunWorkerCompleted shows while the form stays open. A successful run leaves
        ' e.Result as Nothing, so the form closes itself.
        On Error Resume Next
        If spath = "" Then
            e.Result = "暂无更新信息，请登录管理员后台查看。"
            bc.ReportProgress(0, "暂无更新信息，请登录管理员后台查看。")
            Exit Sub
        End If
        Dim saim As String = GetFilename(spath)
        ' A name shorter than four characters cannot end in ".exe", so it is rejected before the
        ' extension test.
        If saim.Length < 4 Then
            e.Result = "更新包错误，无法下载。请联系管理员处理。"
            bc.ReportProgress(0, "更新包错误，无法下载。请联系管理员处理。")
            Exit Sub
        End If
        ' The comparison is case-insensitive, so "Setup.EXE" is accepted.
        If LCase(Microsoft.VisualBasic.Right(saim, 4)) <> ".exe" Then
            e.Result = "更新包错误，无法下载。请联系管理员处理。"
            bc.ReportProgress(0, "更新包错误，无法下载。请联系管理员处理。")
            Exit Sub
        End If
        ' The package is saved under a tmpfp folder beside the application, and that folder is
        ' created if it is missing.
        Dim destPath As String = IO.Path.Combine(GLB.AppPath, "tmpfp\" & saim)

        If IO.Directory.Exists(IO.Path.Combine(GLB.AppPath, "tmpfp")) = False Then
            IO.Directory.CreateDirectory(IO.Path.Combine(GLB.AppPath, "tmpfp"))
        End If
        ' DownloadFile signals failure only by setting e.Result. A non-Nothing result after this
        ' call therefore means the download went wrong.
        DownloadFile(spath, destPath, bc, e)
        If bc.CancellationPending Then
            bc.ReportProgress(0, "下载已停止或取消")
            e.Cancel = True
            Exit Sub
        End If
        ' On failure, any partial file is deleted so a truncated package is never started.
        If Not IO.File.Exists(destPath) OrElse e.Result IsNot Nothing Then
            If e.Result Is Nothing Then
                e.Result = "下载更新包出错，请检查网络后，重新再试。"
            End If
            If IO.File.Exists(destPath) Then IO.File.Delete(destPath)
            Exit Sub
        End If
        bc.ReportProgress(0, "下载完成，正在运行更新...")
        ' The short sleeps give the UI time to draw each progress step before the package takes
        ' over.
        System.Threading.Thread.Sleep(100)
        bc.ReportProgress(20, "下载完成，正在运行更新...")
        System.Threading.Thread.Sleep(200)
        bc.ReportProgress(90, "下载完成，正在运行更新...")
        ' The package runs with the "/post" argument, and the worker blocks until it exits. That
        ' keeps the form busy and not closable until then.
        Dim oProc As Process = Process.Start(destPath, "/post")
        oProc.WaitForExit()
        bc.ReportProgress(100, "下载完成")
    End Sub
    ''' <summary>
    ''' Copies the response to the destination in 1024-byte chunks and reports a percentage after
    ''' each chunk.
    ''' </summary>
    Private Sub DownloadFile(ByVal source As String, ByVal destination As String, bc As BackgroundWorker, ByRef e As DoWorkEventArgs)
        Dim curr As Single = 0
        Dim response As HttpWebResponse = Nothing
        Dim rs As Stream = Nothing
        Dim ws As Stream = Nothing

        Try
            Dim request As HttpWebRequest = WebRequest.Create(source)
            response = DirectCast(request.GetResponse(), HttpWebResponse)
            ' The announced ContentLength is the denominator for the percentage and the reference
            ' for the completeness check after the loop.
            Dim flen As Long = response.ContentLength
            rs = response.GetResponseStream()

            ws = New FileStream(destination, FileMode.Create)

            Dim Count As Long = 0
            Dim bytes(1023) As Byte
            Dim readBytes As Integer = rs.Read(bytes, 0, bytes.Length)

            While (readBytes > 0)
                Count = readBytes + Count
                Application.DoEvents()

                ws.Write(bytes, 0, readBytes)
                readBytes = rs.Read(bytes, 0, bytes.Length)

                ' For example, 512000 of 1024000 bytes gives 50, which is reported as "50%".
                curr = CSng(Count) / CSng(flen) * 100
                curr = Math.Round(curr, 0)
                bc.ReportProgress(CInt(curr), "正在下载..." & curr.ToString & "%")
                ' On cancel, both streams are closed and set to Nothing so Finally does not close
                ' them again. After a short wait, the partial file is deleted.
                If bc.CancellationPending Then
                    bc.ReportProgress(0, "下载已停止或取消")
                    e.Cancel = True
                    ws.Close()
                    rs.Close()
                    ws = Nothing
                    rs = Nothing
                    System.Threading.Thread.Sleep(800)
                    If IO.File.Exists(destination) Then IO.File.Delete(destination)
                    Exit Sub
                End If
            End While

            ws.Close()
            rs.Close()
            ' A connection that ends before the announced length is a broken download too.
            If flen > 0 AndAlso Count < flen Then e.Result = "下载更新包出错，请检查网络后，重新再试。"

        Catch ex As Exception
            ' The exception text becomes e.Result, and DownLoadRemoteUpdate treats that as a
            ' failed download.
            e.Result = ex.Message
        Finally
            ' Finally runs on every path, including the cancel branch's Exit Sub, so the response
            ' is always released.
            If ws IsNot Nothing Then ws.Close()
            If rs IsNot Nothing Then rs.Close()
            If response IsNot Nothing Then response.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the text after the last "/" or "\", whichever comes later. "x\y/z.exe" gives
    ''' "z.exe", a path with no separator is returned whole, and a trailing separator gives "".
    ''' </summary>
    Private Function GetFilename(ByVal sPath As String) As String
        Dim z As String = String.Empty
        Dim Pos1 As Integer = sPath.LastIndexOf("/")
        Dim Pos2 As Integer = sPath.LastIndexOf("\")
        Dim Pos As Integer = Math.Max(Pos1, Pos2)
        If (Pos < 0) Then
            z = sPath
        Else
            z = sPath.Substring(Pos + 1)
        End If

        Return z
    End Function
    ''' <summary>
    ''' Each ReportProgress call in this form passes a string state and a percentage between 0 and
    ''' 100, which is what the label and bar expect.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        On Error Resume Next
        label1.Text = e.UserState.ToString
        Me.ProgressBar1.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' A cancelled run or one with no result closes the form. A message leaves the form open with
    ''' the button now reading close.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next
        Button1.Text = "关闭"
        If e.Cancelled Then
            Me.Close()
        ElseIf Not e.Result Is Nothing Then
            CommHelper.MSGTT(e.Result.ToString, vbInformation, "工具")
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The same button cancels while the worker is busy and closes the form once it has finished.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next

        If BackgroundWorker1.IsBusy Then
            BackgroundWorker1.CancelAsync()
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Repeats the version check on the UI thread. Instead of downloading, it hands the package
    ''' location to Process.Start, which opens it with the system's default handler.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        Dim sinfo As String = ""
        On Error Resume Next
        If SoftwareVersion.isNeedUpdate(sinfo) = False Then '检测不到
            If sinfo <> "" Then
                CommHelper.MSGTT("检测新版本：" & sinfo, vbOKOnly, "提示")
            Else
                CommHelper.MSGTT("您已经拥有最新版本，无需升级。", vbOKOnly, "提示")
            End If

            Exit Sub
        Else
            Dim sver As String = ""
            Dim verfolder As String = SoftwareVersion.GetServerUpdateFp(sver)
            If verfolder = "" Then
                CommHelper.MSGTT(sver, vbOKOnly, "提示")
            ElseIf (verfolder.Trim.Length = 0) Then '暂无更新信息
                CommHelper.MSGTT("暂无更新信息，请登录管理员后台查看。", vbOKOnly, "提示")
            Else
                Process.Start(verfolder)
            End If


        End If
    End Sub

    ''' <summary>
    ''' Opens a fixed web address with the system's default handler.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next
        Process.Start("http://nav.example")
    End Sub
End Class
