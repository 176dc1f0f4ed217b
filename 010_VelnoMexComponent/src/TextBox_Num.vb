''' <summary>
''' A numeric entry control: a text box with increment and decrement buttons whose integer value is
''' clamped between MinValue and MaxValue (1 and 65535 by default). Value reads through GetNum,
''' which parses, clamps and writes the corrected number back into the text box. Key filtering, the
''' step buttons and the Leave handler all funnel into that same clamping. The tooltip listing the
''' range is rebuilt on load and whenever either bound is set.
''' </summary>
Public Class TextBox_Num

    Public Property Value As Integer
        Get
            ' Reading Value can change the display: text "0" with MinValue 1 is rewritten to "1",
            ' which in turn raises ValueChanged.
            Return GetNum()
        End Get
        Set(ByVal value As Integer)
            SetNum(value)
        End Set
    End Property

    Private MinValue1 As Integer
    Property MinValue As Integer
        Get
            Return MinValue1
        End Get
        Set(ByVal value As Integer)
            ' Setting a bound does not re-clamp the current text; that waits for the next GetNum
            ' call. The bounds are not checked against each other: with min 10 and max 5, GetNum
            ' yields 5 because the max check runs last.
            MinValue1 = value
            ToolTip1.SetToolTip(TextBox1, "请输入有效数据" & MinValue1 & "~" & MaxValue1)
        End Set
    End Property
    Private MaxValue1 As Integer
    Property MaxValue As Integer
        Get
            Return MaxValue1
        End Get
        Set(ByVal value As Integer)
            MaxValue1 = value
            ToolTip1.SetToolTip(TextBox1, "请输入有效数据" & MinValue1 & "~" & MaxValue1)
        End Set
    End Property

    Public Event ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

    '---------------------------------------------------------------
    'Procedure : TextBox_Num_Load
    'Param In  : sender   :速响对象
    'Param Out :
    'Return    :
    'Time      :2016年5月3日 15:12
    'Modify    :
    '---------------------------------------------------------------
    Private Sub TextBox_Num_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        GetNum()
        ToolTip1.SetToolTip(Me.TextBox1, "请输入有效数据" & MinValue1 & "~" & MaxValue1)

    End Sub

    Sub New()
        ' The bounds are assigned before InitializeComponent so that the initial text set below
        ' can use MinValue1. Setting that text fires TextChanged, and so ValueChanged, during
        ' construction.
        Me.MinValue1 = 1
        Me.MaxValue1 = 65535

        InitializeComponent()

        TextBox1.Text = MinValue1.ToString()

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        On Error Resume Next

        ' A cleared box raises no ValueChanged until it holds text again.
        If TextBox1.Text = "" Then
            Return
        End If
        RaiseEvent ValueChanged(Me, New EventArgs)
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress

        If Me.TextBox1.ReadOnly = True Then Exit Sub

        Dim KeyCode As Char = e.KeyChar

        '--批注：第1步：(基本控制)屏蔽"回车键"
        If Convert.ToInt32(KeyCode) = 13 Then
            ' Enter (code 13) is swallowed so it never reaches the text box.
            e.Handled = True
            Exit Sub

            '--批注：第2部：特殊键，需要用到的(功能键，下面以外的特殊键均屏蔽):删除键(8),Ctrl+X(24)，Ctrl+V(22)，Ctrl+C(3)......
        ElseIf Convert.ToInt32(KeyCode) > 32 Then
            ' Only printable characters above code 32 are filtered, so a minus sign is rejected.
            ' Space (32), backspace (8) and Ctrl+C/V/X pass through unfiltered, and pasted text is
            ' not checked here.
            If Char.IsDigit(KeyCode) = False Then e.Handled = True
        Else
            Exit Sub
        End If
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDec.Click
        On Error Resume Next

        Dim iTemp As Integer
        ' If the text does not parse, the error is skipped and iTemp stays 0. For example, 0 - 1 =
        ' -1 falls below MinValue 1, so the text becomes "1".
        iTemp = Convert.ToInt32(TextBox1.Text.Trim())
        iTemp = iTemp - 1
        ' Out-of-range text is pulled back to the range rather than stepped: "70000" minus 1 is
        ' 69999, which is above 65535, so the text becomes "65535".
        If iTemp >= MinValue1 And iTemp <= MaxValue1 Then
            TextBox1.Text = iTemp.ToString()
        ElseIf iTemp > MaxValue1 Then
            TextBox1.Text = MaxValue1.ToString()
        Else
            TextBox1.Text = MinValue1.ToString()
        End If

    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        On Error Resume Next
        Dim iTemp As Integer
        iTemp = Convert.ToInt32(TextBox1.Text.Trim())
        iTemp = iTemp + 1
        If iTemp >= MinValue1 And iTemp <= MaxValue1 Then
            TextBox1.Text = iTemp.ToString()
        ElseIf iTemp < MinValue1 Then
            TextBox1.Text = MinValue1.ToString()
        Else
            TextBox1.Text = MaxValue1.ToString()
        End If
    End Sub

    '---------------------------------------------------------------
    'Procedure : SetNum
    'Param In  : x   :
    'Param Out :
    'Return    :
    'Time      :2016年5月3日 15:36
    'Modify    :
    '---------------------------------------------------------------
    Public Sub SetNum(ByVal x As Integer)
        On Error Resume Next

        If x < MinValue1 Then
            x = MinValue1
        End If
        If x > MaxValue1 Then
            x = MaxValue1
        End If

        TextBox1.Text = x.ToString()

    End Sub

    '---------------------------------------------------------------
    'Procedure : GetNum
    'Param In  :
    'Param Out :
    'Return    :
    'Time      :2016年5月3日 15:36
    'Modify    :
    '---------------------------------------------------------------
    Public Function GetNum() As Integer
        On Error Resume Next

        Dim iNum As Integer = 0
        Dim sNum As String = TextBox1.Text
        ' Empty or non-numeric text, or a number outside Integer's range, falls back to MinValue1.
        If Not Integer.TryParse(sNum, iNum) Then
            iNum = MinValue1
        End If
        If iNum < MinValue1 Then
            iNum = MinValue1
        End If
        If iNum > MaxValue1 Then
            iNum = MaxValue1
        End If

        TextBox1.Text = iNum.ToString()

        GetNum = iNum

    End Function
    Private Sub TextBox_Num_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        ' Leaving the control normalises whatever was typed or pasted into a clamped number.
        Call GetNum()
    End Sub
End Class
