' Shows a non-activating wait dialog with a message label, an optional progress bar with percent
' text and an optional cancel button. Each public property stores its value in a backing field,
' then calls a private setter that lays out the controls and swallows any exception. The first
' ProgressValue set switches on percent mode and the cancel button. Cancelling sets the flag in
' Waiter, which isStop reads back, and asks Waiter to close the form.
Imports System.Threading
Imports VelnoMex.Native.DPI
Imports VelnoMex.Utils

Public Class WaitForm


    Private _msg As String = ""
    Public Property Msg As String
        Get
            Return _msg
        End Get
        Set(value As String)
            ' Nothing is ignored, but an empty string is stored here while SetMsg leaves the label
            ' text unchanged.
            If value Is Nothing Then Return
            _msg = value
            Try
                Me.SetMsg(_msg)
            Catch ex As Exception

            End Try
        End Set
    End Property

    Private _isShowCancel As Boolean = False
    Public Property IsShowCancel As Boolean
        Get
            Return _isShowCancel
        End Get
        Set(value As Boolean)
            _isShowCancel = value
            Try
                Me.ShowCancel(_isShowCancel)
            Catch ex As Exception

            End Try

        End Set
    End Property


    Private _isShowPercents As Boolean = False
    Public Property IsShowPercents As Boolean
        Get
            Return _isShowPercents
        End Get
        Set(value As Boolean)
            _isShowPercents = value
            Try
                Me.ShowPercents(_isShowPercents)
            Catch ex As Exception

            End Try

        End Set
    End Property


    Private _progressValue As Integer = 0
    Public Property ProgressValue As Integer
        Get
            Return _progressValue
        End Get
        Set(value As Integer)
            ' The raw value is stored before clamping, so the getter can return numbers outside 0
            ' to 100 while the bar shows the clamped one.
            _progressValue = value
            Try
                Me.SetProgressValue(_progressValue)
            Catch ex As Exception

            End Try

        End Set
    End Property

    Sub New()
        CommHelper.PR("Set DPI Awereness")

        InitializeComponent()
    End Sub


#Region "统一DPI"
    Private Sub WaitForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim scale = New ScaleHelper()
        scale.ScaleForm(Me)
    End Sub

    Private Sub WaitForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown


    End Sub
#End Region


#Region "不激活窗口"
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get

            ' WS_EX_NOACTIVATE keeps the window from taking activation when shown, so the user's
            ' active window keeps keyboard input.
            Const WS_EX_NOACTIVATE As Integer = &H8000000
            Dim cp As System.Windows.Forms.CreateParams = MyBase.CreateParams
            '获取子父类同名不同义的变量用MyBase.
            cp.ExStyle = cp.ExStyle Or WS_EX_NOACTIVATE

            Return cp
        End Get
    End Property
#End Region

#Region "set"

    Private Sub ShowCancel(isShow As Boolean)
        Try
            _isShowCancel = isShow
            Me.btnCancel.Visible = isShow
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ShowPercents(isShow As Boolean)
        Try
            Me._isShowPercents = isShow
            If isShow Then
                Me.prg1.Style = ProgressBarStyle.Blocks
                Me.prg1.Maximum = 100
                ' The bar spans the form width less 3.5 left margins, leaving room for the percent
                ' label 5 pixels to its right; with Left = 12 and width 400 the bar is 358 wide.
                Me.prg1.Width = Me.Width - CInt(Me.prg1.Left * 3.5)
                Me.lblPercents.Visible = True
                Me.lblPercents.Left = Me.prg1.Left + Me.prg1.Width + 5
            Else
                Me.prg1.Style = ProgressBarStyle.Marquee
                ' In marquee mode the bar stretches up to where the hidden percent label starts.
                Me.prg1.Width = Me.lblPercents.Left - Me.prg1.Left
                Me.lblPercents.Visible = False
            End If

        Catch ex As Exception

        End Try

    End Sub


    Private Sub SetMsg(msgText As String)
        Try
            If String.IsNullOrEmpty(msgText) Then Return
            Me._msg = msgText
            Me.lblMsg.Text = msgText
            ' The form only grows: with Left = 20, a 300-wide label exceeds a 320-wide form's 280
            ' of usable space, so the form widens to 340 and the bar and cancel button are re-laid
            ' out.
            If Me.lblMsg.Width > Me.Width - Me.lblMsg.Left * 2 Then
                Me.Width = Me.lblMsg.Width + Me.lblMsg.Left * 2
                Me.prg1.Width = Me.lblPercents.Left - Me.prg1.Left
                Me.btnCancel.Location = New Point(CInt((Me.Width - Me.btnCancel.Width) / 2), Me.btnCancel.Location.Y)
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub SetProgressValue(value As Integer)

        Try
            Dim isReset = False

            ' Percent mode and the cancel button are switched on together, and only while percent
            ' mode is off.
            If Not Me._isShowPercents Then
                Me._isShowPercents = True
                Me.ShowPercents(Me._isShowPercents)

                Me._isShowCancel = True
                Me.ShowCancel(Me._isShowCancel)

            End If

            ' Clamps to the bar's 0 to 100 range, so -5 shows 0% and 150 shows 100%.
            If value < 0 Then value = 0
            If value > 100 Then value = 100

            Me.prg1.Value = value
            Me.lblPercents.Text = value.ToString() & "%"
        Catch ex As Exception

        End Try

    End Sub

#End Region

    Public Sub SetVisible(isVisible As Boolean)
        Try
            If Not Me.IsHandleCreated() Then Return

            ' Visibility is toggled through Opacity, so the form stays shown and keeps its handle;
            ' a form without a handle yet is skipped.
            If isVisible Then
                MyBase.Opacity = 1
                WinAPI.SetForegroundWindow(Me.Handle)
            Else
                MyBase.Opacity = 0
            End If
        Catch ex As ThreadAbortException
            Return
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' 用户是否已请求停止（点了取消）
    ''' </summary>
    Public ReadOnly Property isStop As Boolean
        Get
            Return Waiter.IsUserCancel
        End Get
    End Property

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        SetUserCancel()
    End Sub

    Private Sub SetUserCancel()
        Try

            ' The label changes before Waiter.CloseForm, so the cancelling text is set even if
            ' closing throws.
            Me._msg = "正在取消..."
            Me.lblMsg.Text = Me._msg

            Waiter.IsUserCancel = True
            Waiter.CloseForm()
        Catch ex As Exception
            Log.Err("SetUserCancel()")
        End Try
    End Sub

End Class
