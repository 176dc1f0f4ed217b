''' <summary>
''' Four text boxes, each holding one part of a dotted IPv4-style address, act as one control: the
''' IPAddress property joins their text into a string and splits a string back into them. The event
''' handlers limit typing to digits, clamp each part to 0–255 and move focus between the boxes for
''' three-digit entries, "." and the arrow and Backspace keys. The size handler lays out each box
''' with the labels between them. The handlers find the box that raised an event by comparing the
''' sender with the same ordered array of four boxes.
''' </summary>
Public Class IPBox
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()

    End Sub
    ''' <summary>
    ''' Holds the last string built by the getter or passed to the setter; the getter overwrites it
    ''' on every read.
    ''' </summary>
    Public strIP As String

    Public Property IPAddress() As String
        Get
            Dim iIndex As Integer
            Dim iMaxIndex As Integer = 3
            Dim txtBoxs As TextBox() = New TextBox() {Me.textBox1, Me.textBox2, Me.textBox3, Me.textBox4}
            strIP = ""

            For iIndex = 0 To iMaxIndex
                strIP += IIf(txtBoxs(iIndex).Text.Trim <> "", txtBoxs(iIndex).Text.Trim, "0")
                If iIndex < iMaxIndex Then
                    strIP += "."
                End If
            Next
            Return strIP
        End Get


        Set(ByVal value As String)
            strIP = value
            Dim strArr() As String

            strArr = strIP.Split(".")
            Dim txtBoxs As TextBox() = New TextBox() {Me.textBox1, Me.textBox2, Me.textBox3, Me.textBox4}
            If strArr.Length = 4 Then
                Dim iIndex As Integer
                Dim iMaxIndex As Integer = 3
                For iIndex = 0 To iMaxIndex
                    value = Convert.ToInt32(strArr(iIndex).Trim)
                    '得到每个文本框的值，在0～255之间时赋值，超出范围时取边界值
                    If value < 0 Then
                        txtBoxs(iIndex).Text = "0"
                    ElseIf value > 255 Then
                        txtBoxs(iIndex).Text = "255"
                    Else
                        txtBoxs(iIndex).Text = value.ToString
                    End If
                Next
            End If
        End Set
    End Property
    '文本改变时，进行处理
    Private Sub ipTextbox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles textBox1.TextChanged, textBox2.TextChanged, textBox3.TextChanged, textBox4.TextChanged
        Dim txtBoxs As TextBox() = New TextBox() {Me.textBox1, Me.textBox2, Me.textBox3, Me.textBox4}
        Dim intValue As Integer
        '对Text不为空的文本框进行大小范围的监测
        If sender.Text.Trim <> "" Then
            ' Text that parses is range-checked; text made only of digits but too large for
            ' Integer becomes 256 so that it clamps to 255. Any other text, such as pasted
            ' letters, clears the box.
            Dim strText As String = sender.Text.Trim
            If Not Integer.TryParse(strText, intValue) Then
                If System.Text.RegularExpressions.Regex.IsMatch(strText, "^[0-9]+$") Then
                    intValue = 256
                Else
                    sender.Text = ""
                    Exit Sub
                End If
            End If
            If intValue < 0 Then
                ' Setting sender.Text raises TextChanged again, but the second pass sees an
                ' in-range value and changes nothing.
                sender.Text = "0"
            ElseIf intValue > 255 Then
                sender.Text = "255"
                ' Moves the caret to the end after the text is replaced, so "999" becomes "255"
                ' with the caret after the last digit.
                sender.SelectionStart = sender.TextLength
            End If
        End If

        ' A third character in any of the first three boxes moves focus to the next box and
        ' selects its text, so typing there replaces it.
        Dim i As Integer = 0
        Do While i <= 3
            '当用户输入三位数字时，自动将光标移到下一个文本框
            If sender.Equals(txtBoxs(i)) AndAlso _
                i < 3 AndAlso txtBoxs(i).TextLength = 3 Then
                txtBoxs(i + 1).Focus()
                txtBoxs(i + 1).SelectAll()
            End If
            i += 1
        Loop

    End Sub

    '键盘按下时处理
    Private Sub ipTextbox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textBox1.KeyDown, textBox2.KeyDown, textBox3.KeyDown, textBox4.KeyDown
        ' Only the box that raised the event is handled, and the sub exits once it is found.
        Dim txtBoxs As TextBox() = New TextBox() {Me.textBox1, Me.textBox2, Me.textBox3, Me.textBox4}

        Dim i As Integer = 0
        Do While i <= 3
            If sender.Equals(txtBoxs(i)) Then
                '根据用户按下不同的键做出不同处理
                Select Case e.KeyCode
                    '当退格且文本框内容为空时光标自动跳到上一个文本框的最后
                    Case Windows.Forms.Keys.Back
                        If i > 0 And txtBoxs(i).Text.Trim = "" Then
                            txtBoxs(i - 1).Focus()
                            txtBoxs(i - 1).SelectionStart = txtBoxs(i - 1).Text.Length
                        End If
                        Exit Select
                        '按向右键且光标在最后时自动跳到下一个文本框
                    Case Windows.Forms.Keys.Right
                        If i < 3 And txtBoxs(i).SelectionStart = txtBoxs(i).TextLength Then
                            txtBoxs(i + 1).Focus()
                            txtBoxs(i + 1).SelectAll()
                        End If
                        Exit Select
                        '按向左键且光标在最前时自动跳到上一个文本框
                    Case Windows.Forms.Keys.Left
                        If i > 0 And txtBoxs(i).SelectionStart = 0 Then
                            txtBoxs(i - 1).Focus()
                            txtBoxs(i - 1).SelectAll()
                        End If
                End Select
                Exit Sub
            End If
            i += 1
        Loop

    End Sub

    '键盘输入时处理
    Private Sub ipTextbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textBox1.KeyPress, textBox2.KeyPress, textBox3.KeyPress, textBox4.KeyPress
        ' Only control characters, such as Backspace, and digits reach the box. A "." is blocked
        ' from the text but moves focus to the next box, except from the fourth.
        Dim txtBoxs As TextBox() = New TextBox() {Me.textBox1, Me.textBox2, Me.textBox3, Me.textBox4}

        '控制字符或数字
        If Char.IsControl(e.KeyChar) OrElse _
            Char.IsDigit(e.KeyChar) Then
        Else
            '其他的就屏蔽
            e.Handled = True
        End If
        If e.KeyChar.ToString = "." Then
            Dim i As Integer = 0
            Do While i <= 3
                If sender.Equals(txtBoxs(i)) And i < 3 Then
                    txtBoxs(i + 1).Focus()
                    txtBoxs(i + 1).SelectAll()
                End If
                i += 1
            Loop

        End If

    End Sub
    Private Sub IPBox_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Splits the width left after the three labels equally among the four boxes: a width of
        ' 160 with 8-pixel labels gives each box 34 pixels.
        Dim iWidth As Integer = CInt((Width - 3 * label1.Width) / 4)
        ' Each box starts at the right edge of the label before it, and each label at the right
        ' edge of the box before it, so the parts are laid out left to right.
        textBox1.Location = New System.Drawing.Point(0, 2)
        textBox1.Width = iWidth
        textBox1.Height = Height
        label1.Left = textBox1.Right
        label1.Top = 0
        label1.Width = label1.Width
        label1.Height = Height - 4
        textBox2.Left = label1.Right
        textBox2.Top = 2
        textBox2.Width = iWidth
        textBox2.Height = Height

        label2.Left = textBox2.Right
        label2.Top = 0
        label2.Width = label1.Width
        label2.Height = Height - 4
        textBox3.Left = label2.Right
        textBox3.Top = 2
        textBox3.Width = iWidth
        textBox3.Height = Height

        label3.Left = textBox3.Right
        label3.Top = 0
        label3.Width = label1.Width
        label3.Height = Height - 4
        textBox4.Left = label3.Right
        textBox4.Top = 2
        textBox4.Width = iWidth
        textBox4.Height = Height - 4
    End Sub
End Class
