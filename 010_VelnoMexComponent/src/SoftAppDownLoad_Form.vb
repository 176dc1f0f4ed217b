Imports VelnoMex.Utils
Imports VelnoMex.Constant
Imports ICSharpCode.SharpZipLib.Zip
Imports System.IO
''' <summary>
''' Downloads the file at UrlFp on a background worker once the form is shown. It then either runs
''' the file as an installer (.exe) or extracts it into Tools (.zip), and sets IsInstallOK on
''' success.
''' </summary>
Public Class SoftAppDownLoad_Form
    Public AppTitle As String = ""
    ''' <summary>
    ''' Must be set before the form is shown, because the worker reads it as soon as Shown fires.
    ''' </summary>
    Public UrlFp As String = ""
    Public IsInstallOK As Boolean = False
    Dim backgroundWorker1 As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Set only by FormClosing. The download routines check it so they show no error dialog when
    ''' closing the form stopped the download.
    ''' </summary>
    Dim isUserCancel As Boolean = False
    ''' <summary>
    ''' The UI thread's context, captured in Shown. Background code posts CloseMe and the progress
    ''' maximum through it.
    ''' </summary>
    Private mContextPost As Threading.SynchronizationContext = Nothing
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        AddHandler Shown, AddressOf Form1_Shown
        backgroundWorker1.WorkerReportsProgress = True
        backgroundWorker1.WorkerSupportsCancellation = True
        AddHandler backgroundWorker1.DoWork, AddressOf BackgroundWorker1_DoWork
        AddHandler backgroundWorker1.ProgressChanged, AddressOf BackgroundWorker1_ProgressChanged

    End Sub

    Private Sub SoftAppDownLoad_Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        lblTitle.Text = AppTitle
    End Sub
    ''' <summary>
    ''' The context is captured before RunWorkerAsync, so mContextPost is not Nothing by the time
    ''' the worker posts through it.
    ''' </summary>
    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs)
        mContextPost = Threading.SynchronizationContext.Current
        backgroundWorker1.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Closing the form requests cancellation, which DownloadFile polls between chunks.
    ''' CheckVersion calls CancelAsync itself before posting CloseMe, so a close at the end of the
    ''' work leaves isUserCancel False.
    ''' </summary>
    Private Sub SoftAppDownLoad_Form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        If backgroundWorker1.CancellationPending = False Then
            isUserCancel = True
            backgroundWorker1.CancelAsync()
        End If
    End Sub
    Private Sub SetProgressMax(ByVal value As Integer)
        If ProgressBar1 IsNot Nothing Then
            ProgressBar1.Maximum = value
        End If
    End Sub
    Private Sub SetProgressText(ByVal value As String)
        If lblProgress IsNot Nothing Then
            lblProgress.Text = value
        End If
    End Sub
    Private Sub CloseMe()
        Me.Close()
    End Sub
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        CheckVersion()
    End Sub

    ''' <summary>
    ''' Raised on the UI thread. The value is a whole percent, which matches the Maximum of 100 that
    ''' DownloadFile sets.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
        ProgressBar1.Value = e.ProgressPercentage
        lblProgress.Text = I18n.Fmts(My.Resources.MulLang.当前文件下载进度_var__, "var", e.ProgressPercentage.ToString())
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread, so UI text goes through BeginInvoke and closing goes through
    ''' mContextPost.Post. It picks a handler by the URL's extension, ignoring case, and the form is
    ''' closed in every branch.
    ''' </summary>
    Public Sub CheckVersion()
        On Error Resume Next
        BeginInvoke(New Action(Of String)(AddressOf SetProgressText), My.Resources.MulLang.正在获取信息__)
        Application.DoEvents()

        If UrlFp.Trim.Length = 0 Then
            CommHelper.MSGTT(My.Resources.MulLang.获取安装程序出错_, MsgBoxStyle.OkOnly, "表格工具")
            mContextPost.Post(AddressOf CloseMe, Nothing)
        Else
            BeginInvoke(New Action(Of String)(AddressOf SetProgressText), My.Resources.MulLang.已成功获取安装信息)
            Application.DoEvents()

            If UrlFp.ToLower().EndsWith(".exe") Then
                DownloadAndInstall(UrlFp)
            ElseIf UrlFp.ToLower().EndsWith(".zip") Then
                DownloadAndUnZip(UrlFp)
            Else
                MsgBox(My.Resources.MulLang.无法下载安装程序_未识别的文件格式, vbCritical, My.Resources.MulLang.安装程序)
            End If

            ' Sets CancellationPending before the close, so FormClosing does not count this close
            ' as a user cancel.
            If Not backgroundWorker1.CancellationPending Then backgroundWorker1.CancelAsync()
            mContextPost.Post(AddressOf CloseMe, Nothing)
        End If

        Exit Sub
    End Sub
    ''' <summary>
    ''' Saves the file into ProAddins under GLB.AppPath, named after the URL's last segment. It then
    ''' runs the file and waits for it to exit before reporting completion and setting IsInstallOK.
    ''' </summary>
    Private Sub DownloadAndInstall(ByVal urlFp As String)
        On Error Resume Next
        If urlFp = "" Then
            Exit Sub
        End If
        Dim fpName = GetFileName(urlFp)
        If fpName.Length < 4 Then
            MsgBox(My.Resources.MulLang.无法下载安装程序_不是合法的安装程序, vbCritical, My.Resources.MulLang.安装程序)
            Exit Sub
        End If
        Dim fpExt As String = LCase(Microsoft.VisualBasic.Right(fpName, 4))
        If fpExt <> ".exe" Then
            MsgBox(My.Resources.MulLang.无法下载安装程序_不是合法的安装程序, vbCritical, My.Resources.MulLang.安装程序)
            Exit Sub
        End If
        Dim localFp As String = IO.Path.Combine(GLB.AppPath, "ProAddins/" & fpName)
        If Not IO.Directory.Exists(IO.Path.Combine(GLB.AppPath, "ProAddins")) Then
            IO.Directory.CreateDirectory(IO.Path.Combine(GLB.AppPath, "ProAddins"))
        End If
        ' Err is cleared so that Err.Number afterwards reflects only DownloadFile. Under On Error
        ' Resume Next, an exception that DownloadFile rethrows shows up here as a nonzero
        ' Err.Number.
        Err.Clear()
        DownloadFile(urlFp, localFp, ProgressBar1, lblProgress)
        Dim downloadFailed As Boolean = (Err.Number <> 0)
        ' After a user cancel, DownloadFile has already deleted the partial file, so no message is
        ' shown.
        If isUserCancel = True Then Exit Sub
        If downloadFailed Then IO.File.Delete(localFp)
        If downloadFailed OrElse Not IO.File.Exists(localFp) Then
            MsgBox(My.Resources.MulLang.无法下载安装程序_, vbCritical, My.Resources.MulLang.安装程序)
            ' Answering Yes opens the URL with the system's default handler so the user can fetch
            ' the file by hand.
            If MsgBox(My.Resources.MulLang.是否手动下载安装程序_, vbYesNo) = vbYes Then
                System.Diagnostics.Process.Start(urlFp)
            End If
        Else
            BeginInvoke(New Action(Of String)(AddressOf SetProgressText), My.Resources.MulLang.正在执行安装程序__)
            Application.DoEvents()
            ' WaitForExit blocks the worker thread, not the UI, until the installer process ends.
            System.Diagnostics.Process.Start(localFp).WaitForExit()
            BeginInvoke(New Action(Of String)(AddressOf SetProgressText), My.Resources.MulLang.完成安装)
            Application.DoEvents()
            IsInstallOK = True
        End If
    End Sub

    ''' <summary>
    ''' Follows the same flow as DownloadAndInstall, but the archive goes into Tools and is
    ''' extracted there.
    ''' </summary>
    Private Sub DownloadAndUnZip(ByVal urlFp As String)
        On Error Resume Next
        If urlFp = "" Then
            Exit Sub
        End If
        Dim fpName = GetFileName(urlFp)
        If fpName.Length < 4 Then
            MsgBox(My.Resources.MulLang.无法下载安装程序_不是合法的安装程序, vbCritical, My.Resources.MulLang.安装程序)
            Exit Sub
        End If
        Dim fpExt As String = LCase(Microsoft.VisualBasic.Right(fpName, 4))
        If fpExt <> ".zip" Then
            MsgBox(My.Resources.MulLang.无法下载程序_不是合法的程序, vbCritical, My.Resources.MulLang.安装程序)
            Exit Sub
        End If
        Dim localFp As String = IO.Path.Combine(GLB.AppPath, "Tools/" & fpName)
        If Not IO.Directory.Exists(IO.Path.Combine(GLB.AppPath, "Tools")) Then
            IO.Directory.CreateDirectory(IO.Path.Combine(GLB.AppPath, "Tools"))
        End If
        Err.Clear()
        DownloadFile(urlFp, localFp, ProgressBar1, lblProgress)
        Dim downloadFailed As Boolean = (Err.Number <> 0)
        If isUserCancel = True Then Exit Sub
        If downloadFailed Then IO.File.Delete(localFp)
        If downloadFailed OrElse Not IO.File.Exists(localFp) Then
            MsgBox(My.Resources.MulLang.无法下载程序_, vbCritical, My.Resources.MulLang.安装程序)
            If MsgBox(My.Resources.MulLang.是否手动下载程序_, vbYesNo) = vbYes Then
                System.Diagnostics.Process.Start(urlFp)
            End If
        Else
            BeginInvoke(New Action(Of String)(AddressOf SetProgressText), My.Resources.MulLang.正在执行安装程序__)
            Application.DoEvents()
            Dim fz As FastZip = New FastZip()
            ' Waiter is shown only while extracting. Afterwards, focus is handed back to this form
            ' through BeginInvoke.
            Waiter.ShowMsg(My.Resources.MulLang.解压中, "", False, 0L, False, False)
            Err.Clear()
            ' The empty filter extracts all entries. Any extraction error is picked up through
            ' Err.Number on the next line.
            fz.ExtractZip(localFp, IO.Path.Combine(GLB.AppPath, "Tools\"), "")
            Dim unzipFailed As Boolean = (Err.Number <> 0)
            Waiter.CloseForm()
            BeginInvoke(New Func(Of Boolean)(AddressOf Focus))
            ' If extraction fails, the archive is kept and IsInstallOK stays False. The archive is
            ' deleted only after a successful extraction.
            If unzipFailed Then Exit Sub
            BeginInvoke(New Action(Of String)(AddressOf SetProgressText), My.Resources.MulLang.完成安装)
            System.IO.File.Delete(localFp)
            Application.DoEvents()
            IsInstallOK = True

        End If
    End Sub
    ''' <summary>
    ''' Streams the HTTP response into filename chunk by chunk. Exceptions are rethrown after
    ''' Finally closes the streams, so callers see them through Err.Number.
    ''' </summary>
    Private Sub DownloadFile(ByVal URL As String, ByVal filename As String, ByVal prog As ProgressBar, ByVal label1 As Label)
        Dim resp As System.Net.HttpWebResponse = Nothing
        Dim st As System.IO.Stream = Nothing
        Dim so As System.IO.Stream = Nothing
        Try
            Dim req As System.Net.HttpWebRequest = System.Net.HttpWebRequest.Create(URL)
            resp = req.GetResponse()
            Dim fileSize As Long = resp.ContentLength
            mContextPost.Post(Sub(value As Object)
                                  SetProgressMax(CInt(value))
                              End Sub, 100)

            st = resp.GetResponseStream()
            so = New System.IO.FileStream(filename, System.IO.FileMode.Create)
            Dim totalDownloadedByte As Long = 0
            ' An upper bound of 4096 means the buffer holds 4097 bytes.
            Dim by As Byte() = New Byte(4096) {}
            Dim osize As Integer = st.Read(by, 0, by.Length)
            Dim oldPursent As Integer = 0
            Dim newPursent As Double = 0
            While (osize > 0)
                totalDownloadedByte = osize + totalDownloadedByte
                so.Write(by, 0, osize)
                ' Checked after each chunk is written. On cancellation, the partial file is closed
                ' and deleted before returning.
                If backgroundWorker1.CancellationPending Then
                    so.Close()
                    st.Close()
                    If System.IO.File.Exists(filename) Then
                        System.IO.File.Delete(filename)
                    End If
                    Return
                End If

                osize = st.Read(by, 0, by.Length)
                ' Computed from the bytes received so far over ContentLength. For example, 2,048
                ' of 8,192 bytes gives 25.
                newPursent = System.Math.Round(totalDownloadedByte / fileSize * 100, 0)
                ' Reports only when the percent rises, so the UI gets at most about 100 updates
                ' instead of one per chunk.
                If newPursent > oldPursent Then
                    backgroundWorker1.ReportProgress(CType(newPursent, Integer))
                End If
                oldPursent = newPursent
            End While
            so.Close()
            st.Close()
        Catch ex As Exception
            Throw
        Finally
            If so IsNot Nothing Then so.Close()
            If st IsNot Nothing Then st.Close()
            If resp IsNot Nothing Then resp.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns the text after whichever of '/' or '\' comes last. For example, "a/b\setup.exe"
    ''' gives "setup.exe". With no separator it returns the whole string, and with a trailing
    ''' separator it returns "", which the callers' length check rejects.
    ''' </summary>
    Private Function GetFileName(ByVal path As String) As String
        Dim fileName As String = String.Empty
        Dim index1 As Integer = path.LastIndexOf("/")
        Dim index2 As Integer = path.LastIndexOf("\")
        Dim index As Integer = Math.Max(index1, index2)
        If index < 0 Then
            fileName = path
        Else
            fileName = path.Substring(index + 1)
        End If
        Return fileName
    End Function

End Class
